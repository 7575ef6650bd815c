/*
 * Holds the bindable state of the receipts screen view model. That state covers customer and
 * account text, receipt, bank, deposit and withholding-tax amounts, exchange rates, tax codes,
 * document dates, attachment labels and many enable and visibility flags, alongside data access
 * objects and child view models kept as fields. Each public property stores its value and raises
 * PropertyChanged through MvvmLight so bound controls refresh. Several setters then call a handler
 * that recalculates or reloads; some run only when the value really changes, while others run on
 * every assignment, so setting the same value twice repeats the work. Public fields and private
 * flags carry state between those handlers without any change notification.
 */
using GalaSoft.MvvmLight;
using GrapeCity.ActiveReports;
using Newtonsoft.Json;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Reports;
using Palladium.ViewModels.ControlPanel;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.ReportViewer;
using Palladium.CustomControls;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Windows;
using Palladium.Common;
using System.Threading.Tasks;
using Palladium.Common.Shared;
using Palladium.BusinessService;
namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class ReceiptsViewModel : BaseViewModel
    {
        #region Properties

        bool _isCallFromWorkshop = false;

        NorreLio.Palladium.Common.Tax.clTaxCodes _taxCodes;


        NorreLio.Palladium.Common.Tax.clTaxLine _clTaxLine;
        NorreLio.Palladium.Common.Tax.clTaxExemptions _oCustomerExemptions;
        /// <summary>
        /// A public field rather than a property, so changing it raises no PropertyChanged and a
        /// view bound to it will not refresh on its own.
        /// </summary>
        public string CustomerCurrencyCode;


        CoOptEntity coOptEntity;
        ReceiptsHelper receiptsHelper;
        AccountSecurity accountSecurity;
        LinkedAccount linkedAccount;
        TenderTypesEntity tenderTypesEntity;
        PaymentPlanEntity paymentPlanEntity;

        /// <summary>
        /// Like the other public fields in this group, these can be read and written directly by
        /// other code, and no notification follows a change.
        /// </summary>
        public string CBAcctDesc, CBAccount;
        public string FieldName;
        public int NAConsolidated;

        public int SelectedRowIndex, SelectedColumnIndex;
        public bool _isPosted;
        public long NextRCNumber;
        /// <summary>
        /// Separate storage from the private _receiptAmtWHT declared further down; writing one
        /// leaves the other untouched.
        /// </summary>
        public decimal ReceiptAmtWHT = 0;

        #region Private
        /// <summary>
        /// Data access objects held for the life of the view model; each is only a reference and
        /// stays null until assigned.
        /// </summary>
        ReceiptsDetailsEntity _receiptsDetailsEntity;
        CommonAccessDB _commonAccessDB;
        ContractBillingDB _contractBillingDB;
        ReceiptsDB _receiptsDB;
        SalesDB _salesDB;
        CustomerDB _customerDB;
        BrowserARDB _browserARDB;
        #endregion
        CustomerPayEntity customerPayEntity;
        CustomerEntity customerEntity;
        ReceiptsCustomerEntity receiptsCustomerEntity;
        #region PickerProperty
        /// <summary>
        /// Start and end dates for the picker range; as DateTime fields they hold DateTime.MinValue
        /// until set.
        /// </summary>
        DateTime _pickerStartDate, _pickerEndDate;
        public bool IsUsingCashBook = false, IsAllowReceiptOnSalesOrder = false;

        public string _pickedCustomer;
        #endregion
        #region PrivatePickerProperty
        /// <summary>
        /// Private load-state flags, both starting false.
        /// </summary>
        bool IsFormLoaded = false, IsInitialLoad = false;
        #endregion

        ObservableCollection<string> _tenderTypesList, _customerDataList, _customerList;
        ObservableCollection<string> _accountList;
        string _selectedAccount, _searchText;
        /// <summary>
        /// Two distinct collection fields; ReceiptDataCopy has no property, so changes to it never
        /// reach a binding.
        /// </summary>
        ObservableCollection<ReceiptsPickerEntity> _receiptData, ReceiptDataCopy;
        ReceiptsPickerEntity _selectedReceiptDoc;
        ObservableCollection<string> _accountNumberList;
        string _selectedAccountNumber;
        /// <summary>
        /// Starts false, so anything reading it treats the OK action as disabled until it is set.
        /// </summary>
        bool _isOKBtnEnable = false;

        /// <summary>
        /// Child view models exposed as public fields, so other code can assign or reach them
        /// directly; replacing one raises no change notification.
        /// </summary>
        public BrowserARViewModel browserARViewModel;
        public ReversalViewModel reversalViewModel;
        public CustomerPickViewModel customerPickViewModel;
        public AccountPickerViewModel accountPickerViewModel;
        public SalesViewModel salesViewModel;
        public TaxLinePickerViewModel taxLinePickerViewModel;
        public Palladium.ViewModels.ReportViewer.ActiveReportViewerViewModel activeReportViewerViewModel;
        public GrapeCity.ActiveReports.Document.PageDocument report;
        public List<string> Paths;
        public EmailDocumentAttachmentsViewModel emailDocumentAttachmentsViewModel;

        private FreehandQuotesDB _freehandQuotesDB;
        ObservableCollection<ReceiptsCustomerEntity> _customersListBinding;
        /// <summary>
        /// Plain field beside the CustomersListBinding property; replacing it raises no
        /// notification, unlike the bound property.
        /// </summary>
        ObservableCollection<ReceiptsCustomerEntity> CustomersListBindingCopy;
        ObservableCollection<ReceiptsCustomerEntity> _customersList;
        ReceiptsCustomerEntity _selectedCustomer;
        /// <summary>
        /// Starts at 0; as a private field it can only be changed by code inside this class.
        /// </summary>
        long pickedCustPayID = 0;
        int SortCol;

        public arJournalEnt _arJEReports;
        #region Properties
        /// <summary>
        /// Replacing the whole list raises TenderTypesList; adding or removing items relies instead
        /// on the ObservableCollection's own collection-change events.
        /// </summary>
        public ObservableCollection<string> TenderTypesList
        {
            get
            {
                return _tenderTypesList;
            }
            set
            {
                _tenderTypesList = value;
                RaisePropertyChanged(() => TenderTypesList);
            }
        }
        /// <summary>
        /// Raises the notification first and then calls SelectedTenderTypeValueChanged, so the
        /// handler reads the new value; it runs on every assignment, even when the tender type is
        /// unchanged.
        /// </summary>
        public string SelectedTenderType { get { return _selectedTenderType; } set { _selectedTenderType = value; RaisePropertyChanged(() => SelectedTenderType); SelectedTenderTypeValueChanged(); } }

        public string SelectedTaxCodeHidden { get { return _selectedTaxCodeHidden; } set { _selectedTaxCodeHidden = value; RaisePropertyChanged(() => SelectedTaxCodeHidden); } }

        /// <summary>
        /// The backing fields for this list and WTTaxCodeItems are declared after the two
        /// properties; C# does not depend on field order here.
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
        ObservableCollection<string> _wTTaxCodeHiddenItems;
        ObservableCollection<string> _wTTaxCodeItems;
        public ObservableCollection<ReceiptsCustomerEntity> CustomersListBinding
        {
            get
            {
                return _customersListBinding;
            }
            set
            {
                _customersListBinding = value;
                RaisePropertyChanged(() => CustomersListBinding);
            }
        }
        /// <summary>
        /// Only stores and notifies; choosing a customer through this property starts no lookup,
        /// unlike assigning CustNumber.
        /// </summary>
        public ReceiptsCustomerEntity SelectedCustomer
        {
            get
            {
                return _selectedCustomer;
            }
            set
            {
                _selectedCustomer = value;
                RaisePropertyChanged(() => SelectedCustomer);
            }
        }
        public ObservableCollection<ReceiptsCustomerEntity> CustomersList
        {
            get
            {
                return _customersList;
            }
            set
            {
                _customersList = value;
                RaisePropertyChanged(() => CustomersList);
            }
        }
        #endregion
        #region Record
        /// <summary>
        /// Order matters: the notification goes out, CustNumberValueChange runs, and only then
        /// GetCustomerCRMdetails reads CustNumber back through the getter, so both steps see the
        /// new number. There is no equality guard, so reassigning the same number runs both again.
        /// </summary>
        public string CustNumber { get { return _custNumber; } set { _custNumber = value; RaisePropertyChanged(() => CustNumber); CustNumberValueChange(); GetCustomerCRMdetails(CustNumber); } }
        /// <summary>
        /// Calls SelectedTaxCodeValueChanged after every assignment, including a repeat of the
        /// current code.
        /// </summary>
        public string SelectedTaxCode { get { return _selectedTaxCode; } set { _selectedTaxCode = value; RaisePropertyChanged(() => SelectedTaxCode);SelectedTaxCodeValueChanged(); } }
        public string CustName { get { return _custName; } set { _custName = value; RaisePropertyChanged(() => CustName); } }
        public string AccountDesc { get { return _accountDesc; } set { _accountDesc = value; RaisePropertyChanged(() => AccountDesc); } }
        public string SourceDoc { get { return _sourceDoc; } set { _sourceDoc = value; RaisePropertyChanged(() => SourceDoc); } }
        public string TotalText { get { return _totalText; } set { _totalText = value; RaisePropertyChanged(() => TotalText); } }
        /// <summary>
        /// Every assignment calls SearchDocument at once, so each change to the search text starts
        /// a new search.
        /// </summary>
        public string DocumentSearch { get { return _documentSearch; } set { _documentSearch = value; RaisePropertyChanged(() => DocumentSearch); SearchDocument(); } }
        public string Comment { get { return _comment; } set { _comment = value; RaisePropertyChanged(() => Comment); } }
        /// <summary>
        /// The recalculation is guarded but the notification is not. Example: with the rate at
        /// 1.25, assigning 1.25 again skips CustExchangeValueChanged yet still raises CustExchange,
        /// so the bound box refreshes without recomputing amounts.
        /// </summary>
        public decimal CustExchange { get { return _custExchange; } set { if(_custExchange != value) { _custExchange = value; CustExchangeValueChanged(); }  RaisePropertyChanged(() => CustExchange); } }
        public decimal BankExchangeValue { get { return _bankExchangeValue; } set { _bankExchangeValue = value; RaisePropertyChanged(() => BankExchangeValue); } }
        /// <summary>
        /// Compares with the current value and returns early, so assigning the same date raises
        /// nothing and skips DocDateChange; only a real change notifies and then calls
        /// DocDateChange.
        /// </summary>
        public DateTime DocumentDate { get { return _documentDate; } set { if (DocumentDate == value) return; _documentDate = value; RaisePropertyChanged(() => DocumentDate); DocDateChange(); } }

        /// <summary>
        /// These flags only store and notify; none runs any logic, so enabling or hiding a control
        /// is done purely by assigning them.
        /// </summary>
        public bool ProccessCreditRequestVisible { get { return _proccessCreditRequestVisible; } set { _proccessCreditRequestVisible = value; RaisePropertyChanged(() => ProccessCreditRequestVisible); } }
        public bool IsProccessCreditRequestEnabled { get { return _isProccessCreditRequestEnabled; } set { _isProccessCreditRequestEnabled = value; RaisePropertyChanged(() => IsProccessCreditRequestEnabled); } }
        public bool IsTaxCodeComboEnabled { get { return _isTaxCodeComboEnabled; } set { _isTaxCodeComboEnabled = value; RaisePropertyChanged(() => IsTaxCodeComboEnabled); } }
        public bool IsReverseVisible { get { return _isReverseVisible; } set { _isReverseVisible = value; RaisePropertyChanged(() => IsReverseVisible); } }
        public bool IsReverseEnabled { get { return _isReverseEnabled; } set { _isReverseEnabled = value; RaisePropertyChanged(() => IsReverseEnabled); } }
        public bool IsRecordEnabled { get { return _isRecordEnabled; } set { _isRecordEnabled = value; RaisePropertyChanged(() => IsRecordEnabled); } }
        #region back3
        public bool IsBankAmountEnable { get { return _isBankAmountEnable; } set { _isBankAmountEnable = value; RaisePropertyChanged(() => IsBankAmountEnable); } }
        #endregion
        public bool IsDocSearchEnableBtn { get { return _isDocSearchEnableBtn; } set { _isDocSearchEnableBtn = value; RaisePropertyChanged(() => IsDocSearchEnableBtn); } }
        public bool IsDocSearchEnable { get { return _isDocSearchEnable; } set { _isDocSearchEnable = value; RaisePropertyChanged(() => IsDocSearchEnable); } }
        public bool IsFileFormsSetupEnabled { get { return _isFileFormsSetupEnabled; } set { _isFileFormsSetupEnabled = value; RaisePropertyChanged(() => IsFileFormsSetupEnabled); } }
        public bool IsEnquiriesEnabled { get { return _isEnquiriesEnabled; } set { _isEnquiriesEnabled = value; RaisePropertyChanged(() => IsEnquiriesEnabled); } }
        public bool IsChangeWTEnable { get { return _isChangeWTEnable; } set { _isChangeWTEnable = value; RaisePropertyChanged(() => IsChangeWTEnable); } }
        public bool IsWHTaxColVisible { get { return _isWHTaxColVisible; } set { _isWHTaxColVisible = value; RaisePropertyChanged(() => IsWHTaxColVisible); } }
        public bool IsMenuStrip1Visible { get { return _isMenuStrip1Visible; } set { _isMenuStrip1Visible = value; RaisePropertyChanged(() => IsMenuStrip1Visible); } }
        public bool IsMenuStrip1Enabled { get { return _isMenuStrip1Enabled; } set { _isMenuStrip1Enabled = value; RaisePropertyChanged(() => IsMenuStrip1Enabled); } }
        public bool IsNewEnabled { get { return _isNewEnabled; } set { _isNewEnabled = value; RaisePropertyChanged(() => IsNewEnabled); } }
        public bool IsOpenEnabled { get { return _isOpenEnabled; } set { _isOpenEnabled = value; RaisePropertyChanged(() => IsOpenEnabled); } }
        public bool CustLookUPVisible { get { return _custLookUPVisible; } set { _custLookUPVisible = value; RaisePropertyChanged(() => CustLookUPVisible); } }
        public bool IsCustExchangeVisible { get { return _isCustExchangeVisible; } set { _isCustExchangeVisible = value; RaisePropertyChanged(() => IsCustExchangeVisible); } }
        public bool IsCustExchangeLabelVisible { get { return _isCustExchangeLabelVisible; } set { _isCustExchangeLabelVisible = value; RaisePropertyChanged(() => IsCustExchangeLabelVisible); } }
        public bool IsCustExchangeEnable { get { return _isCustExchangeEnable; } set { _isCustExchangeEnable = value; RaisePropertyChanged(() => IsCustExchangeEnable); } }
        public bool IsMenuFileRecordEnabled { get { return _isMenuFileRecordEnabled; } set { _isMenuFileRecordEnabled = value; RaisePropertyChanged(() => IsMenuFileRecordEnabled); } }
        public bool IsDepositReadOnly { get { return _isDepositReadOnly; } set { _isDepositReadOnly = value; RaisePropertyChanged(() => IsDepositReadOnly); } }
        public bool IsWTTaxCodeEnable { get { return _isWTTaxCodeEnable; } set { _isWTTaxCodeEnable = value; RaisePropertyChanged(() => IsWTTaxCodeEnable); } }
        public bool IsBankExchangeVisible { get { return _isBankExchangeVisible; } set { _isBankExchangeVisible = value; RaisePropertyChanged(() => IsBankExchangeVisible); } }
        public bool IsBankExchangeEnable { get { return _isBankExchangeEnable; } set { _isBankExchangeEnable = value; RaisePropertyChanged(() => IsBankExchangeEnable); } }
        #endregion
        #region TextBox
        /// <summary>
        /// Label text for the customer and bank exchange-rate fields, with no side effects on set.
        /// </summary>
        public string ExchangeLable { get { return _exchangeLable; } set { _exchangeLable = value; RaisePropertyChanged(() => ExchangeLable); } }
        string _exchangeLable;
        public string BankExchangeLable { get { return _bankExchangeLable; } set { _bankExchangeLable = value; RaisePropertyChanged(() => BankExchangeLable); } }
        string _bankExchangeLable;
        #endregion

        /// <summary>
        /// Bounds exposed for binding; the DocumentDate setter does not compare against them, so a
        /// date outside them is not rejected by that setter.
        /// </summary>
        DateTime _maxDocumentDate, _minDocumentDate;
        public DateTime MaxDocumentDate { get { return _maxDocumentDate; } set { _maxDocumentDate = value; RaisePropertyChanged(() => MaxDocumentDate); } }
        public DateTime MinDocumentDate { get { return _minDocumentDate; } set { _minDocumentDate = value; RaisePropertyChanged(() => MinDocumentDate); } }

        public ObservableCollection<string> CustomerList
        {
            get
            {
                return _customerList;
            }
            set
            {
                _customerList = value;
                RaisePropertyChanged(() => CustomerList);
            }
        }
        public string Account { get { return _account; } set { _account = value; RaisePropertyChanged(() => Account); } }

        #region Count & Amount Property

        #region Properties


        ObservableCollection<DocumentEntity> _searchedFiles;
        /// <summary>
        /// Visibility and enable flags for the matching and find controls; they store and notify
        /// only.
        /// </summary>
        public bool CustUnmatchedVisible { get { return _custUnmatchedVisible; } set { _custUnmatchedVisible = value; RaisePropertyChanged(() => CustUnmatchedVisible); } }
        public bool IsMatchAllVisible { get { return _isMatchAllVisible; } set { _isMatchAllVisible = value; RaisePropertyChanged(() => IsMatchAllVisible); } }
        public bool IsAutoMatchVisible { get { return _isAutoMatchVisible; } set { _isAutoMatchVisible = value; RaisePropertyChanged(() => IsAutoMatchVisible); } }
        public bool IsFindEnabled { get { return _isFindEnabled; } set { _isFindEnabled = value; RaisePropertyChanged(() => IsFindEnabled); } }
        #endregion
        /// <summary>
        /// Plain private fields with no setter logic, so changes to them raise no notification.
        /// </summary>
        string _cRMLabel;
        bool _isCRMEnabled;

        public string AttachFileLabel { get { return _attachFileLabel; } set { _attachFileLabel = value; RaisePropertyChanged(() => AttachFileLabel); } }
        public string AttachFileGlyph { get { return _attachFileGlyph; } set { _attachFileGlyph = value; RaisePropertyChanged(() => AttachFileGlyph); } }
        string _attachFileLabel, _attachFileGlyph;
        int _fileCount;

        #endregion
        #region Count & Amount Properties


        /// <summary>
        /// Setting the count also rewrites the attach label and glyph. Example: assigning 3 formats
        /// SystemVariables.AttachFilesHot with 3 and switches to GlyphPaperclipHot; assigning 0, or
        /// any negative number, falls back to the plain AttachFiles text and GlyphPaperclip.
        /// </summary>
        public int FileCount { get { return _fileCount; } set { _fileCount = value; RaisePropertyChanged(() => FileCount); AttachFileLabel = value > 0 ? string.Format(SystemVariables.AttachFilesHot, value) : SystemVariables.AttachFiles; AttachFileGlyph = value > 0 ? SystemVariables.GlyphPaperclipHot : SystemVariables.GlyphPaperclip; } }
        /// <summary>
        /// CustReceiptAmtValueChanged runs only when the amount actually differs, but the
        /// notification is raised on every assignment, so re-assigning the same amount refreshes
        /// bindings without running the handler again.
        /// </summary>
        public decimal CustReceiptAmt { get { return _custReceiptAmt; } set { if (_custReceiptAmt != value) { _custReceiptAmt = value; CustReceiptAmtValueChanged();} RaisePropertyChanged(() => CustReceiptAmt);  } }
        /// <summary>
        /// Unlike the guarded amounts, WithholdTaxValueChanged runs on every assignment, after the
        /// notification.
        /// </summary>
        public decimal WithholdTax { get { return _withholdTax; } set { _withholdTax = value; RaisePropertyChanged(() => WithholdTax); WithholdTaxValueChanged(); } }
        /// <summary>
        /// When the amount changes, _isCalcCustExchange is set to true before CalcCustExchange
        /// runs, and this setter never resets it; an unchanged amount only raises the notification.
        /// </summary>
        public decimal BankAmount { get { return _bankAmount; } set { if (_bankAmount != value) { _bankAmount = value; _isCalcCustExchange = true; CalcCustExchange(); } RaisePropertyChanged(() => BankAmount); } }
        /// <summary>
        /// Holds a Task rather than a number, so a caller receives the task object and must await
        /// it or read its Result to get the due amount.
        /// </summary>
        public Task<decimal> DueValue { get { return _dueValue; } set { _dueValue = value; RaisePropertyChanged(() => DueValue); } }
        public decimal DiscMatched { get { return _discMatched; } set { _discMatched = value; RaisePropertyChanged(() => DiscMatched); } }
        public decimal AllocatedReceipt { get { return _allocatedReceipt; } set { _allocatedReceipt = value; RaisePropertyChanged(() => AllocatedReceipt); } }
        /// <summary>
        /// Runs WithholdTaxAmtValueChanged on every assignment, even when the amount is unchanged.
        /// </summary>
        public decimal WithholdTaxAmt { get { return _withholdTaxAmt; } set { _withholdTaxAmt = value; RaisePropertyChanged(() => WithholdTaxAmt); WithholdTaxAmtValueChanged(); } }
        /// <summary>
        /// Same guard as CustReceiptAmt: DepositValueChanged runs only on a real change, while the
        /// notification always fires.
        /// </summary>
        public decimal DepositValue { get { return _depositValue; } set { if (_depositValue != value) { _depositValue = value; DepositValueChanged(); } RaisePropertyChanged(() => DepositValue); } }
        public decimal TotalValue { get { return _totalValue; } set { _totalValue = value; RaisePropertyChanged(() => TotalValue); } }
        public decimal CustReceiptUnmatched { get { return _custReceiptUnmatched; } set { _custReceiptUnmatched = value; RaisePropertyChanged(() => CustReceiptUnmatched); } }
        #endregion

        /// <summary>
        /// _custReceiptAmt has no initializer, but as a field it starts at 0 like the others, so
        /// every amount here begins at zero.
        /// </summary>
        decimal _custReceiptAmt, _withholdTax = 0, _bankAmount = 0, _discMatched = 0, _allocatedReceipt = 0, _withholdTaxAmt = 0, _depositValue = 0, _totalValue = 0, _custReceiptUnmatched = 0;
        decimal LocalAmount=0;
        decimal _receiptAmtWHT = 0;
        /// <summary>
        /// Separate from _totalValue, which backs TotalValue; this one has no property and raises
        /// nothing when changed.
        /// </summary>
        decimal _total;
        Task<decimal> _dueValue;
        /// <summary>
        /// Integer counters starting at 0; as plain fields, nothing observes their changes.
        /// </summary>
        int _receiptAmtIncreBy = 0, _depositIncreBy = 0;

        /// <summary>
        /// Starts at 0 and has no property, so only code inside this class reads or changes it.
        /// </summary>
        long _payIDLoaded = 0;
        #endregion

        #region Private Properties
        /// <summary>
        /// Private state flags that all start false by default; _isRecordInProgress spells out the
        /// same false value explicitly.
        /// </summary>
        bool _proccessCreditRequestVisible;
        bool _isTaxCodeComboEnabled;
        bool _isFromRecord;
        bool _isWithholdTaxEnabled;
        bool _isWithholdTaxCust;
        bool _fromPOS;
        bool _isCustExchangeVisible;
        bool _isCustExchangeLabelVisible;
        bool _isMenuFileRecordEnabled;
        bool _isWTTaxCodeEnable;
        bool _isBankExchangeVisible;
        bool _isHPCustomer;
        bool _isAllowReceiptOnSalesOrder;
        bool _isLoading, _isWTChanged, _isDepositChanged;
        bool _isCalcCustExchange;
        bool _isRecordInProgress = false;
        bool _isCommentReadOnly;
        bool _isBankAmountFocusable;
        /// <summary>
        /// Public despite the underscore prefix used for the private fields around it, so code
        /// outside the class can read and set it; it starts false.
        /// </summary>
        public bool _isFlexAfterEditInProgres=false;
        #endregion
        #region Private Textbox Fields
        /// <summary>
        /// These string fields start as null, not as empty strings, so code reading them before
        /// assignment gets null.
        /// </summary>
        string _custNumber, _custName, _accountDesc, _sourceDoc, _tempGuid, _account, _documentSearch, _comment;
        string _selectedTaxCode;
        #endregion
    }
}
