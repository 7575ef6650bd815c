/*
 * Holds the bindable state of a receipts view model: public events for opening forms and dialogs,
 * flags that enable or show parts of the form, lists and selections for accounts, customers and
 * receipts, and the command properties. Most setters store the value and raise a change
 * notification. A few also trigger work: choosing an account maps it to an account number and
 * refreshes the receipts picker, editing the search text reruns the search, picking a receipt sets
 * the payment id and the OK button, and the bank amount visibility reruns the customer exchange
 * calculation. Both constructors set their fields first and call Initialization last, so setup
 * sees the caller's values.
 */
using Palladium.Entities;
using Palladium.Common;
using Palladium.BusinessService;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing.Printing;
using System.Linq;
using System.Xml.Serialization;
using GalaSoft.MvvmLight.Command;
using System.Transactions;
using Palladium.DataAccess.Repository;
using System.Dynamic;
using System.Data.SqlClient;
using Palladium.Model;

namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSReceiptsViewModel : BaseViewModel
    {
        #region  Public Properties & Commands

        /// <summary>
        /// An event field is null until a handler is attached, so any code that raises one of these
        /// must check for subscribers first or it will throw.
        /// </summary>
        public event DlgtOpenCustomerPickerForm EventOpenCustomerPickerForm;
        public event DlgtOpenReceiptsPickerForm EventOpenReceiptsPickerForm;
        public event DlgtOpenCustPickerForm EventOpenCustPickerForm;
        public event DlgtOpenFileBrowserForm EventOpenFileBrowserForm;
        public event DlgtCloseReceiptPickerForm EventCloseReceiptPickerForm;
        public event DlgtOpenReversalForm EventOpenReversalForm;
        public event DlgtOpenBrowserAR EventOpenBrowserARForm;
        public event DlgtOpenAccountPicker EventAccountPicker;
        public event DlgtGetIndexOfCell EventGetIndexOfCell;
        public event DlgtOpenUserEnteredForm EventOpenUserEnteredForm;
        public event DlgtOpenFormsSetupForm EventOpenFormsSetupForm;
        public event DlgtOpenTaxLinePicker EventOpenTaxLinePicker;
        public event DlgtOpenCreditRequestForm EventOpenCreditRequestForm;
        public event DlgtOpenTaxLinePickerForm EventOpenTaxLinePickerForm;
        public event DlgtCloseReceiptForm EventCloseReceiptForm;
        public event DlgtPrintReport EventPrintReport;
        public event DlgtOpenActiveReportViewer EventOpenActiveReportViewer;
        public event DlgtOpenAttachementForm EventOpenAttachementForm;
        public event DlgtOpenActiveReportViewerJournal EventOpenActiveReportViewerJournal;
        public event DlgtOpenSplitPaymentForm EventOpenSplitPaymentForm;// PaySplit
        public event DlgtEventRePrintReceipt EventRePrintReceipt;
        public event DlgtOpenAuthorization EventOpenAuthorization; //Authorization Control
        public event DlgtOpenCRMUserProcessingForm EventOpenCRMUserProcessingForm;
        /// <summary>
        /// Starts read-only, so the receipt amount cannot be edited until something clears this
        /// flag.
        /// </summary>
        private bool _isReceiptAmtReadOnly = true;

        /// <summary>
        /// Starts at 1, the same starting value this file gives the exchange rates below.
        /// </summary>
        private int _bankAmountIncreBy = 1;

        public bool IsReceiptAmtReadOnly
        {
            get { return _isReceiptAmtReadOnly; }
            set
            {
                _isReceiptAmtReadOnly = value;
                RaisePropertyChanged(() => IsReceiptAmtReadOnly);
            }
        }

        /// <summary>
        /// The setter has no range check, so zero or negative values are stored and announced as
        /// given.
        /// </summary>
        public int ReceiptAmtIncreBy
        {
            get { return _receiptAmtIncreBy; }
            set
            {
                _receiptAmtIncreBy = value;
                RaisePropertyChanged(() => ReceiptAmtIncreBy);
            }
        }

        public int DepositIncreBy
        {
            get { return _depositIncreBy; }
            set
            {
                _depositIncreBy = value;
                RaisePropertyChanged(() => DepositIncreBy);
            }
        }

        public int BankAmountIncreBy
        {
            get { return _bankAmountIncreBy; }
            set
            {
                _bankAmountIncreBy = value;
                RaisePropertyChanged(() => BankAmountIncreBy);
            }
        }

        public decimal Total
        {
            get { return _total; }
            set
            {
                _total = value;
                RaisePropertyChanged(() => Total);
            }
        }

        /// <summary>
        /// A rate of 1 is neutral: multiplying or dividing by it leaves an amount unchanged, so 250
        /// stays 250 until a real rate is loaded.
        /// </summary>
        private decimal _custExchange = 1;

        private decimal _custExchangeLocal = 1;

        private decimal _bankExchangeValue = 1;

        /// <summary>
        /// The lower-case name is the binding name, because the lambda passed to
        /// RaisePropertyChanged yields the property's own name, so view bindings must use this
        /// exact casing.
        /// </summary>
        public string documentNumber
        {
            get { return _documentNumber; }
            set
            {
                _documentNumber = value;
                RaisePropertyChanged(() => documentNumber);
            }
        }

        public string currencyCode
        {
            get { return _currencyCode; }
            set
            {
                _currencyCode = value;
                RaisePropertyChanged(() => currencyCode);
            }
        }

        /// <summary>
        /// A private field despite its property-style name; it starts empty, not null.
        /// </summary>
        private string BankCurrencyCode = string.Empty;

        public ObservableCollection<string> CustomerDataList
        {
            get { return _customerDataList; }
            set
            {
                _customerDataList = value;
                RaisePropertyChanged(() => CustomerDataList);
            }
        }

        private bool _isReceiptPickerOkBtnVisible = true;
        public bool IsReceiptPickerOkBtnVisible
        {
            get { return _isReceiptPickerOkBtnVisible; }
            set
            {
                _isReceiptPickerOkBtnVisible = value;
                RaisePropertyChanged(() => IsReceiptPickerOkBtnVisible);
            }
        }

        private bool _isBankAmountVisible = true;
        public bool IsBankAmountVisible
        {
            get { return _isBankAmountVisible; }
            set
            {
                _isBankAmountVisible = value;
                RaisePropertyChanged(() => IsBankAmountVisible);
                // Runs after the notification on every assignment, even when the value has not
                // changed, so setting visibility always reruns the customer exchange calculation.
                CalcCustExchange();
            }
        }

        private bool _isToolStrip1Enabled = true;

        public bool IsToolStrip1Enabled
        {
            get { return _isToolStrip1Enabled; }
            set
            {
                _isToolStrip1Enabled = value;
                // The chained assignment sends the same value through each setter from right to
                // left: IsPanel2Enabled, IsReceiptGridEnabled, IsPanel1Enabled, then
                // IsMenuStrip1Enabled. Each raises its own notification. Enabling the tool strip
                // therefore re-enables all four, overriding any that had been turned off on their
                // own.
                IsMenuStrip1Enabled = IsPanel1Enabled = IsReceiptGridEnabled = IsPanel2Enabled = _isToolStrip1Enabled;
                RaisePropertyChanged(() => IsToolStrip1Enabled);
            }
        }

        private bool _isPanel1Enabled = true;
        public bool IsPanel1Enabled
        {
            get { return _isPanel1Enabled; }
            set
            {
                _isPanel1Enabled = value;
                RaisePropertyChanged(() => IsPanel1Enabled);
            }
        }

        private bool _isReceiptGridEnabled = true;
        public bool IsReceiptGridEnabled
        {
            get { return _isReceiptGridEnabled; }
            set
            {
                _isReceiptGridEnabled = value;
                RaisePropertyChanged(() => IsReceiptGridEnabled);
            }
        }

        private bool _isPanel2Enabled = true;
        public bool IsPanel2Enabled
        {
            get { return _isPanel2Enabled; }
            set
            {
                _isPanel2Enabled = value;
                RaisePropertyChanged(() => IsPanel2Enabled);
            }
        }

        private bool _isAllowEditDiscTaken = true;
        public bool IsAllowEditDiscTaken
        {
            get { return _isAllowEditDiscTaken; }
            set
            {
                _isAllowEditDiscTaken = value;
                RaisePropertyChanged(() => IsAllowEditDiscTaken);
            }
        }

        private bool _isAllowEditReceiptAmount = true;
        public bool IsAllowEditReceiptAmount
        {
            get { return _isAllowEditReceiptAmount; }
            set
            {
                _isAllowEditReceiptAmount = value;
                RaisePropertyChanged(() => IsAllowEditReceiptAmount);
            }
        }

        DateTime _documentDate = new DateTime(2017, 2, 28);

        /// <summary>
        /// Label text shown next to the total.
        /// </summary>
        private string _totalText = "Total:";

        public ObservableCollection<string> AccountList
        {
            get { return _accountList; }
            set
            {
                _accountList = value;
                RaisePropertyChanged(() => AccountList);
            }
        }

        public string SelectedAccount
        {
            get { return _selectedAccount; }
            set
            {
                // Returning on an equal value avoids a second lookup and picker refresh when the
                // view writes back the same selection.
                if (SelectedAccount == value)
                    return;
                _selectedAccount = value;
                RaisePropertyChanged(() => SelectedAccount);
                if (!string.IsNullOrEmpty(SelectedAccount))
                {
                    // AccountList and AccountNumberList are parallel lists, matched by index. With
                    // accounts ["All","Cash","Card"] and numbers ["","1000","1100"], picking
                    // "Card" gives index 2 and number "1100". The value must appear in
                    // AccountList, and AccountNumberList must have an entry at that index, or
                    // ElementAt throws. A null or empty value skips this step and leaves the
                    // earlier number in place.
                    SelectedAccountNumber = AccountNumberList.ElementAt(AccountList.IndexOf(SelectedAccount));
                }
                // While IsInitialLoad is set, gLNumber is left untouched, so filling the list
                // during setup does not change it.
                if (!IsInitialLoad)
                {
                    // The first entry of AccountList clears gLNumber to empty. Any other selection
                    // copies the mapped number; for a null or empty selection that is whatever
                    // number was selected before.
                    if (AccountList != null && AccountList.Count > 0 && SelectedAccount == AccountList.ElementAt(0))
                    {
                        // This writes the field gLNumber, not _gLNumber; the two are separate
                        // fields.
                        gLNumber = "";
                    }
                    else
                    {
                        gLNumber = SelectedAccountNumber;
                    }
                }
                // Runs on every real change, including during initial load, so the picker always
                // reflects the current account.
                RefreshReceiptsPickerForm();
            }
        }

        private string _selectedTenderType = string.Empty;

        public string PickedCustomer
        {
            get { return _pickedCustomer; }
            set
            {
                _pickedCustomer = value;
                RaisePropertyChanged(() => PickedCustomer);
            }
        }

        private string _selectedTaxCodeHidden = string.Empty;

        private string _pOSDrawerSessionID = string.Empty;

        private string _gLNumber = string.Empty;

        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
                // Every edit of the text reruns the search at once. The argument passed is an
                // empty string, not the new text.
                Search(string.Empty);
            }
        }

        public ObservableCollection<ReceiptsPickerEntity> ReceiptData
        {
            get { return _receiptData; }
            set
            {
                _receiptData = value;
                RaisePropertyChanged(() => ReceiptData);
            }
        }

        public ReceiptsPickerEntity SelectedReceiptDoc
        {
            get { return _selectedReceiptDoc; }
            set
            {
                _selectedReceiptDoc = value;
                // The notification goes out before the payment id and OK-button state change, so
                // handlers of this notification still see the old values.
                RaisePropertyChanged(() => SelectedReceiptDoc);
                if (SelectedReceiptDoc == null)
                {
                    // With nothing selected, the payment id falls back to 0 and OK is disabled, so
                    // the picker cannot be confirmed without a receipt.
                    pickedCustPayID = 0;
                    IsOKBtnEnable = false;
                    return;
                }
                // A selected receipt copies its PayId; for example, a row with PayId 42 sets
                // pickedCustPayID to 42 and enables OK.
                pickedCustPayID = SelectedReceiptDoc.PayId;
                IsOKBtnEnable = true;
            }
        }

        public ObservableCollection<string> AccountNumberList
        {
            get { return _accountNumberList; }
            set
            {
                _accountNumberList = value;
                RaisePropertyChanged(() => AccountNumberList);
            }
        }

        /// <summary>
        /// SelectedAccount sets this from the parallel number list; writing it directly does not
        /// change SelectedAccount.
        /// </summary>
        public string SelectedAccountNumber
        {
            get { return _selectedAccountNumber; }
            set
            {
                _selectedAccountNumber = value;
                RaisePropertyChanged(() => SelectedAccountNumber);
            }
        }

        public bool IsOKBtnEnable
        {
            get { return _isOKBtnEnable; }
            set
            {
                _isOKBtnEnable = value;
                RaisePropertyChanged(() => IsOKBtnEnable);
            }
        }

        private string _mnuFileRecordText = "#Rec# Document";
        public string MnuFileRecordText
        {
            get { return _mnuFileRecordText; }
            set
            {
                _mnuFileRecordText = value;
                RaisePropertyChanged(() => MnuFileRecordText);
            }
        }

        private string _gbCustomerDetails = "Customer Detail";
        public string GbCustomerDetails
        {
            get { return _gbCustomerDetails; }
            set
            {
                _gbCustomerDetails = value;
                RaisePropertyChanged(() => GbCustomerDetails);
            }
        }

        private bool _isCustNameColumnVisible = true;
        public bool IsCustNameColumnVisible
        {
            get { return _isCustNameColumnVisible; }
            set
            {
                _isCustNameColumnVisible = value;
                RaisePropertyChanged(() => IsCustNameColumnVisible);
            }
        }

        private bool _allowEditAllColumn = true;
        public bool AllowEditAllColumn
        {
            get { return _allowEditAllColumn; }
            set
            {
                _allowEditAllColumn = value;
                RaisePropertyChanged(() => AllowEditAllColumn);
            }
        }

        private string _custDesc = string.Empty;
        /// <summary>
        /// The bank account starts as "0"; the POS constructor replaces it with the caller's bank
        /// number.
        /// </summary>
        private string _bankAcct = "0";
        private string _bankDesc = string.Empty;
        /// <summary>
        /// Starts at 1.
        /// </summary>
        private int SortOrder = 1;
        /// <summary>
        /// The POS constructor stores the customer number argument here; the customer description
        /// goes to _custDesc.
        /// </summary>
        private string CustomerName = string.Empty;
        private string _recordTitle = "Amount Tendered";
        private string _modeTitle = "Document Type (Invoice)";

        /// <summary>
        /// These flags all start true, so every control they guard is visible or enabled until a
        /// setter turns it off.
        /// </summary>
        private bool _isProccessCreditRequestEnabled = true;
        private bool _isReverseVisible = true;
        private bool _isReverseEnabled = true;
        private bool _isOpenReverseVisible = true;
        private bool _isRecordEnabled = true;
        private bool _isBankAmountEnable = true;
        private bool _isDocSearchEnableBtn = true;
        private bool _isDocSearchEnable = true;
        private bool _isFileFormsSetupEnabled = true;
        private bool _isEnquiriesEnabled = true;
        private bool _isChangeWTEnable = true;
        private bool _isWHTaxColVisible = true;
        private bool _isMenuStrip1Visible = true;
        private bool _isMenuStrip1Enabled = true;
        private bool _isNewEnabled = true;
        private bool _isOpenEnabled = true;
        private bool _custLookUPVisible = true;
        private bool _isCustExchangeEnable = true;
        private bool _isDepositReadOnly = true;
        private bool _isBankExchangeEnable = true;
        private bool _custUnmatchedVisible = true;
        private bool _custRecAmountVisible = true;
        private bool _isAutoMatchVisible = true;
        private bool _isMatchAllVisible = true;
        private bool _isFindEnabled = true;
        private bool _isCustLookUPEnabled = true;
        private bool _isPayByEnable = true;
        private bool _isDocDateEnabled = true;
        /// <summary>
        /// A separate field from _gLNumber; SelectedAccount writes this one.
        /// </summary>
        private string gLNumber = string.Empty;
        /// <summary>
        /// Transaction type code kept for building the report path for this document type.
        /// </summary>
        private string _transTypeForReportPathPOSRC = "POSRC";
        /// <summary>
        /// Created empty, so the list is not null before the first item is added.
        /// </summary>
        private List<AuthorizeTrackingEntity> _authorizeTrackingList = new List<AuthorizeTrackingEntity>(); //Authorization Control

        /// <summary>
        /// A public field, not a property, so assigning it raises no change notification.
        /// </summary>
        public string KeepOfflineConnectionString = string.Empty;

        #endregion

        #region Constructors

        /// <summary>
        /// The flag is stored before Initialization runs, so setup can branch on it.
        /// </summary>
        public POSReceiptsViewModel(bool isCallFromWorkshop)
        {
            _isCallFromWorkshop = isCallFromWorkshop;
            Initialization();
        }

        /// <summary>
        /// Constructor used when the form is opened from POS. It marks the instance as POS, stores
        /// the customer, bank and drawer session values and the optional print, sync and
        /// next-number settings, and only then calls Initialization. Omitted optional arguments
        /// give no auto print, no sync and a next number of 0.
        /// </summary>
        public POSReceiptsViewModel(string custNumber,
                                    string custDesc,
                                    string bankNumber,
                                    string bankDescription,
                                    string pOSDrawerSessionID,
                                    bool pl_POSAutoPrint = false,
                                    bool isPOSSync = false,
                                    long nextPOSRCNumber = 0)
        {
            _fromPOS = true;
            _isPOSSync = isPOSSync;
            NextPOSRCNumber = nextPOSRCNumber;
            // The customer number goes into CustomerName, which starts as an empty string.
            this.CustomerName = custNumber;
            _custDesc = custDesc;
            _bankAcct = bankNumber;
            _bankDesc = bankDescription;
            _pOSDrawerSessionID = pOSDrawerSessionID;
            this.PL_POSAutoPrint = pl_POSAutoPrint;
            // Takes the result of IsTerminal() as is; it is set before Initialization so setup can
            // use it.
            ShowEmptyGridText = IsTerminal() ? true : false;
            // Runs last so that every field set above is in place before setup reads it.
            Initialization();
        }
        #endregion

        #region Public Properties

        /// <summary>
        /// Like the others in this region, this setter does not compare old and new values, so
        /// every assignment raises PropertyChanged even when the value is unchanged.
        /// </summary>
        public bool CustUnmatchedVisible
        {
            get { return _custUnmatchedVisible; }
            set
            {
                _custUnmatchedVisible = value;
                RaisePropertyChanged(() => CustUnmatchedVisible);
            }
        }

        public bool IsMatchAllVisible
        {
            get { return _isMatchAllVisible; }
            set
            {
                _isMatchAllVisible = value;
                RaisePropertyChanged(() => IsMatchAllVisible);
            }
        }

        public bool IsAutoMatchVisible
        {
            get { return _isAutoMatchVisible; }
            set
            {
                _isAutoMatchVisible = value;
                RaisePropertyChanged(() => IsAutoMatchVisible);
            }
        }

        public bool IsFindEnabled
        {
            get { return _isFindEnabled; }
            set
            {
                _isFindEnabled = value;
                RaisePropertyChanged(() => IsFindEnabled);
            }
        }

        public bool IsCustLookUPEnabled
        {
            get { return _isCustLookUPEnabled; }
            set
            {
                _isCustLookUPEnabled = value;
                RaisePropertyChanged(() => IsCustLookUPEnabled);
            }
        }
        public bool IsPayByEnable
        {
            get { return _isPayByEnable; }
            set
            {
                _isPayByEnable = value;
                RaisePropertyChanged(() => IsPayByEnable);
            }
        }

        public bool IsDocDateEnabled
        {
            get { return _isDocDateEnabled; }
            set
            {
                _isDocDateEnabled = value;
                RaisePropertyChanged(() => IsDocDateEnabled);
            }
        }
        /// <summary>
        /// Same store-and-notify pattern, with no validation.
        /// </summary>
        public bool IsCommentReadOnly
        {
            get { return _isCommentReadOnly; }
            set
            {
                _isCommentReadOnly = value;
                RaisePropertyChanged(() => IsCommentReadOnly);
            }
        }
        public bool CustRecAmountVisible
        {
            get { return _custRecAmountVisible; }
            set
            {
                _custRecAmountVisible = value;
                RaisePropertyChanged(() => CustRecAmountVisible);
            }
        }
        public bool IsBankAmountFocusable
        {
            get { return _isBankAmountFocusable; }
            set
            {
                _isBankAmountFocusable = value;
                RaisePropertyChanged(() => IsBankAmountFocusable);
            }
        }

        /// <summary>
        /// The setters do not check that the start date comes before PickerEndDate; any pair is
        /// accepted.
        /// </summary>
        public DateTime PickerStartDate
        {
            get { return _pickerStartDate; }
            set
            {
                _pickerStartDate = value;
                RaisePropertyChanged(() => PickerStartDate);
            }
        }
        public DateTime PickerEndDate
        {
            get { return _pickerEndDate; }
            set
            {
                _pickerEndDate = value;
                RaisePropertyChanged(() => PickerEndDate);
            }
        }

        public ObservableCollection<string> CustomerList
        {
            get { return _customerList; }
            set
            {
                _customerList = value;
                RaisePropertyChanged(() => CustomerList);
            }
        }

        /// <summary>
        /// Replacing the whole collection raises a notification; adding to or removing from the
        /// current collection is reported by ObservableCollection itself.
        /// </summary>
        public ObservableCollection<DocumentEntity> SearchedFiles
        {
            get { return _searchedFiles; }
            set
            {
                _searchedFiles = value;
                RaisePropertyChanged(() => SearchedFiles);
            }
        }

        public string RecordTitle
        {
            get { return _recordTitle; }
            set
            {
                _recordTitle = value;
                RaisePropertyChanged(() => RecordTitle);
            }
        }

        public string ModeTitle
        {
            get { return _modeTitle; }
            set
            {
                _modeTitle = value;
                RaisePropertyChanged(() => ModeTitle);
            }
        }

        public bool IsConvertEnable
        {
            get { return _isConvertEnable; }
            set
            {
                _isConvertEnable = value;
                RaisePropertyChanged(() => IsConvertEnable);
            }
        }

        public bool IsAllowDeposite
        {
            get { return _isAllowDeposite; }
            set
            {
                _isAllowDeposite = value;
                RaisePropertyChanged(() => IsAllowDeposite);
            }
        }

        /// <summary>
        /// The POS constructor sets this from IsTerminal().
        /// </summary>
        public bool ShowEmptyGridText
        {
            get { return _showEmptyGridText; }
            set
            {
                _showEmptyGridText = value;
                RaisePropertyChanged(() => ShowEmptyGridText);
            }
        }

        public string CRMLabel
        {
            get { return _cRMLabel; }
            set
            {
                _cRMLabel = value;
                RaisePropertyChanged(() => CRMLabel);
            }
        }

        public bool IsCRMEnabled
        {
            get { return _isCRMEnabled; }
            set
            {
                _isCRMEnabled = value;
                RaisePropertyChanged(() => IsCRMEnabled);
            }
        }

        /// <summary>
        /// These four are auto-properties that raise no change notification, so the view does not
        /// learn of changes made after it has bound to them.
        /// </summary>
        public bool IsForeignTenderType { get; set; }

        public decimal SelectedTenderExchangeValue { get; set; }

        public string SelectedTenderCurrency { get; set; }

        public decimal SelectedTenderTotalF { get; set; }
        #endregion

        #region Commands

        /// <summary>
        /// Command properties are settable and stay null until assigned, so a view bound before
        /// they are assigned has no command to run.
        /// </summary>
        public RelayCommand NewAddFormCommand { get; set; }

        public RelayCommand PickCustomerCommand { get; set; }

        public RelayCommand OpenFormCommand { get; set; }

        public RelayCommand OpenCustomerPickerCommand { get; set; }

        public RelayCommand OpenFileBrowserCommand { get; set; }

        /// <summary>
        /// The only generic command here; its execute action receives a bool argument from the
        /// view.
        /// </summary>
        public RelayCommand<bool> PickSelectedCommand { get; set; }

        public RelayCommand DocumentSearchClickCommand { get; set; }

        public RelayCommand RefreshCommand { get; set; }

        public RelayCommand ReverseCommand { get; set; }

        public RelayCommand EnquiriesCommand { get; set; }

        public RelayCommand AutoMatchCommand { get; set; }

        public RelayCommand MatchAllCommand { get; set; }

        public RelayCommand CustExchangeCommand { get; set; }

        public RelayCommand FindCommand { get; set; }

        public RelayCommand BankExchangeCommand { get; set; }

        public RelayCommand SearchDocumentCommand { get; set; }

        public RelayCommand ProccessCreditRequestCommand { get; set; }

        public RelayCommand UserEnteredCommand { get; set; }

        public RelayCommand PrintCommand { get; set; }

        public RelayCommand PreviewCommand { get; set; }

        public RelayCommand EmailCommand { get; set; }

        public RelayCommand FormSetupCommand { get; set; }

        public RelayCommand FileRecordCommand { get; set; }

        public RelayCommand ChangeWTCommand { get; set; }

        public RelayCommand CloseFormCommand { get; set; }

        public RelayCommand JournalCommand { get; set; }

        /// <summary>
        /// Opens the split payment form.
        /// </summary>
        public RelayCommand OpenSplitPaymentCommand { get; set; }//Pay Split

        /// <summary>
        /// CRM
        /// </summary>
        public RelayCommand OpenCRMCommand { get; set; }
        #endregion
    }
}
