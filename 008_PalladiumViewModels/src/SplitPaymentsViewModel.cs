/*
 * Backs a split-payment dialog in which one order total is spread over several tender types.
 * LoadTheForm normalises the order value, sets the labels and loads the tender list, then filters
 * it by the kind of document being paid. InitializeCashGuardFunction, which reads the loaded list
 * and IsCanEdit and so belongs after LoadTheForm, attaches a cash-device helper and copies its
 * status, errors and inserted amount onto bound properties. OkButtonClick first settles any device
 * payout, then processes each tender with a positive amount: EFT tenders go through
 * ProcessTransaction, MGA tenders redeem a code, and the rest are converted between currencies.
 * All outcomes meet in _isSucessful, and the form closes through EventCloseForm only when it is
 * true.
 */
#region Name Spaces

using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.CommonAccess;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.Entities.CommonEntity;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.HelperClasses.CashGuardIntegration;
using Palladium.ViewModels.HelperClasses.CashGuardIntegration.CashGuardAPI;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Diagnostics;
using System.Linq;
using System.Net.Sockets;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Forms;

#endregion Name Spaces

namespace Palladium.ViewModels
{
    public class SplitPaymentsViewModel : BaseViewModel
    {

        #region Variables
        /// <summary>
        /// Read by LoadTheForm: when it is Invoice and the load is not a sales order or lay-by
        /// conversion, tenders flagged IsAccount are dropped from the list.
        /// </summary>
        public ARSalesType _splitPaymentTransactionType;
        public string _documentNo = "";
        /// <summary>
        /// LoadTheForm always stores this as a non-negative value, and OrderTotal falls back to it
        /// when no host total handler is attached.
        /// </summary>
        public decimal OrderValue;
        public string _currencyCode = SystemVariables.PL_HomeCurrencyCode;
        /// <summary>
        /// Used as the divisor when a foreign customer's tender is in another currency. It starts
        /// at 1, and LoadTheForm ignores a zero rate, so a zero never reaches that division through
        /// the load path.
        /// </summary>
        public decimal ExchangeRate = Decimal.One;
        public decimal CashAmount;
        public decimal AllocatedValue;
        /// <summary>
        /// Read by OkButtonClick: a nonzero value with a non-editable cash-device tender causes a
        /// change payout of this amount.
        /// </summary>
        public decimal ChangeAmount;
        public bool IsCanEdit;
        /// <summary>
        /// Passed to each new EFTTransaction in ProcessTransaction. It is separate from
        /// _documentNo, which is used for device payouts and MGA logging.
        /// </summary>
        public string _documentId = string.Empty;
        /// <summary>
        /// Set from LoadTheForm's drawer argument and passed as the till to EFTTransaction.
        /// </summary>
        public string posDrawer = string.Empty;
        public string _payableAmountInCashText = string.Empty;
        public bool IsCODTermSelected;
        public bool IsCredit;
        public decimal DocTotalVal;
        /// <summary>
        /// Supplies the default notes read in the constructor and the exchange rates returned by
        /// GetExchangeRate.
        /// </summary>
        private CommonAccessDB _commonAccessDB = new CommonAccessDB();

        private string _currentDocId;
        private string _debtor;

        private decimal _balanceValue;
        private TenderType _installmentSaleTenderType;
        public bool IsTouchscreen;

        /// <summary>
        /// MGA redemption in OkButtonClick is attempted only when both MGACode and MGAToken are
        /// non-empty. Otherwise an MGA tender leaves _isSucessful as it was.
        /// </summary>
        public string MGACode = string.Empty;
        public string MGAToken = string.Empty;

        #endregion Variables

        #region Properties

        /// <summary>
        /// Sets whether grid is visible or not
        /// </summary>
        private string _cgStatusGrid = "Collapsed";
        /// <summary>
        /// Besides raising its own change, the setter keeps CGStatusGrid in step as the string
        /// "Visible" or "Collapsed", so the view can bind visibility to a string.
        /// </summary>
        public bool IsCGStatusGridEnable
        {
            get { return _isCGStatusGridEnable; }
            set
            {
                _isCGStatusGridEnable = value;
                this.RaisePropertyChanged("IsCGStatusGridEnable");
                this.CGStatusGrid = this.IsCGStatusGridEnable ? "Visible" : "Collapsed";
            }
        }
        /// <summary>
        /// Sets whether grid is visible or not
        /// </summary>
        public string CGStatusGrid
        {
            get { return _cgStatusGrid; }
            set
            {
                _cgStatusGrid = value;
                this.RaisePropertyChanged("CGStatusGrid");
            }
        }
        /// <summary>
        /// CashGuardmode
        /// </summary>
        public string CGMode
        {
            get { return _cgMode; }
            set
            {
                _cgMode = value;
                RaisePropertyChanged(() => CGMode);
            }
        }

        /// <summary>
        /// Cash Guard Status
        /// </summary>
        public string CGStatus
        {
            get { return _cgStatus; }
            set
            {
                _cgStatus = value;
                RaisePropertyChanged(() => CGStatus);
            }
        }
        /// <summary>
        /// Gets set the visible of log
        /// </summary>
        private string _visibleLogCG = "Collapsed";
        public string VisibleLogCG
        {
            get { return _visibleLogCG; }
            set
            {
                _visibleLogCG = value;
                this.RaisePropertyChanged("VisibleLogCG");
            }
        }

        #region CashGuad_Status

        /// <summary>
        /// Indicates whether to enable/disable CGLog
        /// </summary>
        private Boolean _isCGLogEnable;
        /// <summary>
        /// As with IsCGStatusGridEnable, the setter also drives VisibleLogCG, so the flag and the
        /// visibility string cannot disagree.
        /// </summary>
        public Boolean IsCGLogEnable
        {
            get { return _isCGLogEnable; }
            set
            {
                _isCGLogEnable = value;
                this.RaisePropertyChanged("IsCGLogEnable");
                this.VisibleLogCG = this.IsCGLogEnable ? "Visible" : "Collapsed";
            }
        }


        string _cashGuardErrorLog;

        /// <summary>
        /// Setting a non-empty log turns the log area on through IsCGLogEnable, and setting null or
        /// empty turns it off. Every assignment therefore also decides whether the log is visible.
        /// </summary>
        public string CashGuardErrorLog
        {
            get { return _cashGuardErrorLog; }
            set
            {
                _cashGuardErrorLog = value;
                RaisePropertyChanged(() => CashGuardErrorLog);
                this.IsCGLogEnable = !string.IsNullOrEmpty(CashGuardErrorLog);
            }

        }
        #endregion
        string _totalLabelText;

        public string TotalLabelText
        {
            get { return _totalLabelText; }
            set { _totalLabelText = value; RaisePropertyChanged(() => TotalLabelText); }
        }

        string _totalValue;

        public string TotalValue
        {
            get { return _totalValue; }
            set { _totalValue = value; RaisePropertyChanged(() => TotalValue); }
        }
        string _changeLabelText;

        public string ChangeLabelText
        {
            get { return _changeLabelText; }
            set { _changeLabelText = value; RaisePropertyChanged(() => ChangeLabelText); }
        }

        string _changeLabelValue;

        public string ChangeLabelValue
        {
            get { return _changeLabelValue; }
            set { _changeLabelValue = value; RaisePropertyChanged(() => ChangeLabelValue); }
        }

        bool _isChangeGridVisible;

        public bool IsChangeGridVisible
        {
            get { return _isChangeGridVisible; }
            set { _isChangeGridVisible = value; RaisePropertyChanged(() => IsChangeGridVisible); }
        }

        bool _isOkButtonEnabled;

        public bool IsOkButtonEnabled
        {
            get { return _isOkButtonEnabled; }
            set { _isOkButtonEnabled = value; RaisePropertyChanged(() => IsOkButtonEnabled); }
        }

        int _windowHeight;

        public int WindowHeight
        {
            get { return _windowHeight; }
            set { _windowHeight = value; RaisePropertyChanged(() => WindowHeight); }
        }

        decimal _advancePaymentValue;

        /// <summary>
        /// LoadTheForm resets this, RemainingPaymentValue and IsVisibleAdvancePayment on every
        /// load.
        /// </summary>
        public decimal AdvancePaymentValue
        {
            get { return _advancePaymentValue; }
            set { _advancePaymentValue = value; RaisePropertyChanged(() => AdvancePaymentValue); }
        }

        decimal _remainingPaymentValue;

        public decimal RemainingPaymentValue
        {
            get { return _remainingPaymentValue; }
            set { _remainingPaymentValue = value; RaisePropertyChanged(() => RemainingPaymentValue); }
        }

        bool _isVisibleAdvancePayment;

        public bool IsVisibleAdvancePayment
        {
            get { return _isVisibleAdvancePayment; }
            set { _isVisibleAdvancePayment = value; RaisePropertyChanged(() => IsVisibleAdvancePayment); }
        }

        bool _isLayBy = false;
        public bool IsLayBy
        {
            get { return _isLayBy; }
            set { _isLayBy = value; RaisePropertyChanged(() => IsLayBy); }
        }

        /// <summary>
        /// Chooses the POS variant of the error and message dialogs in the catch blocks and in
        /// LoadTheForm.
        /// </summary>
        private bool _isPOS;

        bool _isPOSReceipt = false;
        public bool IsPOSReceipt
        {
            get { return _isPOSReceipt; }
            set { _isPOSReceipt = value; RaisePropertyChanged(() => IsPOSReceipt); }
        }

        /// <summary>
        /// Holds the payment outcome shared by several methods. OkButtonClick sets it from tender
        /// processing, CancelButtonClick clears it, and ProcessTransaction's Manual branch returns
        /// it. The form closes from OK only while it is true.
        /// </summary>
        public bool _isSucessful = false;

        bool _isLBtoInvoiceDueBalance = false;
        public bool IsLBtoInvoiceDueBalance
        {
            get { return _isLBtoInvoiceDueBalance; }
            set { _isLBtoInvoiceDueBalance = value; RaisePropertyChanged(() => IsLBtoInvoiceDueBalance); }
        }

        bool _isSOAndLBtoInvoice = false;
        public bool IsSOAndLBtoInvoice
        {
            get { return _isSOAndLBtoInvoice; }
            set { _isSOAndLBtoInvoice = value; RaisePropertyChanged(() => IsSOAndLBtoInvoice); }
        }

        private string _buttonClick;

        /// <summary>
        /// ProcessTransaction reads this right after raising EventOpenErrorDialog and compares it
        /// with the exact strings "OK", "Manual", "Retry" and "Cancel". Any other value makes the
        /// transaction return false.
        /// </summary>
        public string ButtonClick
        {
            get
            {
                return _buttonClick;
            }
            set
            {
                _buttonClick = value;
                RaisePropertyChanged(() => ButtonClick);
            }
        }
        public bool _isCashOnTender = false;

        /// <summary>
        /// Gets or sets the Enable Is cash on tender.
        /// </summary>
        public bool IsCashOnTender
        {
            get { return _isCashOnTender; }
            set { _isCashOnTender = value; RaisePropertyChanged(() => IsCashOnTender); }
        }

        public decimal _payableAmountInCash = 0;

        /// <summary>
        /// Gets or sets the Payable Amount in cash.
        /// </summary>
        public decimal PayableAmountInCash
        {
            get { return _payableAmountInCash; }
            set { _payableAmountInCash = value; RaisePropertyChanged(() => PayableAmountInCash); }
        }
        /// <summary>
        /// Gets or sets the Payable Amount cash text.
        /// </summary>
        public string PayableAmountInCashText
        {
            get { return _payableAmountInCashText; }
            set { _payableAmountInCashText = value; RaisePropertyChanged(() => PayableAmountInCashText); }
        }


        decimal _splitOrderTotalNonAccountPayment;
        public decimal SplitOrderTotalNonAccountPayment
        {
            get { return _splitOrderTotalNonAccountPayment; }
            set { _splitOrderTotalNonAccountPayment = value; RaisePropertyChanged(() => SplitOrderTotalNonAccountPayment); }
        }

        bool _isVisibleForeignTotal;

        decimal _splitOrderTotal;
        public decimal SplitOrderTotal
        {
            get { return _splitOrderTotal; }
            set { _splitOrderTotal = value; RaisePropertyChanged(() => SplitOrderTotal); }
        }

        /// <summary>
        /// Replaced with a new instance on every ProcessTransaction call, retries included.
        /// </summary>
        public EFTTransaction _eFTTransaction;
        /// <summary>
        /// Filled synchronously in the constructor from the default notes query.
        /// </summary>
        public CoOptEntity _defaultOptions;

        private bool _isForeignCustomer;

        public bool IsForeignCustomer
        {
            get { return _isForeignCustomer; }
            set { _isForeignCustomer = value; RaisePropertyChanged(() => IsForeignCustomer); }
        }

        private bool _isDisplayListTotalDue;

        /// <summary>
        /// Gets or sets the Display list total due
        /// </summary>
        public bool IsDisplayListTotalDue
        {
            get { return _isDisplayListTotalDue; }
            set { _isDisplayListTotalDue = value; RaisePropertyChanged(() => IsDisplayListTotalDue); }
        }

        #endregion Properties

        #region Observable Collections

        private ObservableCollection<ListTotalDue> _listTotalDues;

        /// <summary>
        /// Gets or sets the Display total due details.
        /// </summary>
        public ObservableCollection<ListTotalDue> ListTotalDues
        {
            get { return _listTotalDues; }
            set { _listTotalDues = value; this.RaisePropertyChanged(() => ListTotalDues); }
        }

        public ObservableCollection<TenderType> TenderTypeObjectList;
        public ObservableCollection<TenderTypesEntity> TenderTypesEntities;
        public TenderType TenderTypeObject;
        public TenderTypesEntity SelectedTenderType;
        /// <summary>
        /// Filled by LoadTheForm only for read-only, non-credit loads, with the split payments
        /// already stored for the document number.
        /// </summary>
        public ObservableCollection<InvoiceDocSplitPmtEntity> InvoiceDocSplitPaymentEntities;

        #endregion Observable Collections

        #region Event Handlers
        public delegate void DlgtAddTenderTypeUserControl();
       
        public event DlgtAddTenderTypeUserControl EventAddTenderTypeUserControl;

        /// <summary>
        /// Lets the host supply the total of non-account payments. OrderTotalNonAccountPayment
        /// returns zero when nothing is subscribed.
        /// </summary>
        public delegate decimal DlgtOrderTotalNonAccountPayment();

        public event DlgtOrderTotalNonAccountPayment EventOrderTotalNonAccountPayment;

        public delegate decimal DlgtOrderTotal();

        public event DlgtOrderTotal EventOrderTotal;

        /// <summary>
        /// OkButtonClick always passes true for hide and forwards the button's isOk flag.
        /// </summary>
        public delegate void DlgtOkButtonEvent(bool isOk, bool hide);

        public event DlgtOkButtonEvent EventOkButtonClick;

        public RelayCommand<bool> OkButtonClickCommand { get; set; }

        public RelayCommand CancelButtonClickCommand { get; set; }

        public delegate void DlgtOpenErrorDialogEvent(string message, bool isError);

        public event DlgtOpenErrorDialogEvent EventOpenErrorDialog;

        private SplitPaymentsDB _splitPaymentsDB;

        public delegate void DlgtOpenProgressStatus();

        public event DlgtOpenProgressStatus EvenOpenProgressStatus;

        /// <summary>
        /// Receives progress text. Every path in this class ends by sending an empty string, which
        /// clears the progress display.
        /// </summary>
        public delegate void DlgtOpenProgressStatusUpdate(string i);

        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;

        public delegate void DlgtShowCreditCard();

        public event DlgtShowCreditCard EventShowCreditCard;

        public delegate void DlgtOpenSplitPaymentForm(SplitPaymentsViewModel splitPaymentsViewModel);

        public event DlgtOpenSplitPaymentForm EventOpenSplitPaymentForm;

        /// <summary>
        /// Raised by SetCashGuardInsertedAmount with the device tender whose MethodAmount has just
        /// been set, so the view can show the inserted cash.
        /// </summary>
        public event DlgtSetCashGuardAmount EventSetCashGuardAmount;
        #endregion Event Handler

        #region Eventhandler variables
        private string _cgMode;
        #endregion

        #region Cash Guard Variables
        /// <summary>
        /// indicate whether to enable/disable CG Status Grid
        /// </summary>
        private bool _isCGStatusGridEnable;

        private string _cgStatus;

        /// <summary>
        /// Stays null unless InitializeCashGuardFunction finds a device-integrated tender while
        /// editing is allowed. OkButtonClick skips all device payout logic while it is null.
        /// </summary>
        public CashGuardHelper cashGuardHelper;

        /// <summary>
        /// Last inserted amount pushed to the tenders. Status callbacks that repeat the same amount
        /// do not call SetCashGuardInsertedAmount again.
        /// </summary>
        decimal _insertedCashGuardAmount;
        public bool IsProcessReturn = false;
        /// <summary>
        /// Inserted Refund Process
        /// </summary>
        public bool IsRefundProcess = false;
        #endregion
        #region Constructor

        /// <summary>
        /// Sets every running value to zero or empty, and the labels to the home currency, then
        /// binds the OK and Cancel commands to OkButtonClick and CancelButtonClick. Reading
        /// GetDefaultNotes().Result blocks construction until that database call completes.
        /// </summary>
        public SplitPaymentsViewModel(bool touchScreen = false)
        {
            IsLBtoInvoiceDueBalance = false;
            AllocatedValue = decimal.Zero;
            OrderValue = decimal.Zero;
            _currencyCode = SystemVariables.PL_HomeCurrencyCode;
            CashAmount = decimal.Zero;
            ChangeAmount = decimal.Zero;
            IsCanEdit = true;
            _currentDocId = string.Empty;
            _debtor = string.Empty;
            _balanceValue = decimal.Zero;
            _installmentSaleTenderType = new TenderType(false);
            IsTouchscreen = touchScreen;
            TotalLabelText = "Total (" + SystemVariables.PL_HomeCurrencyCode + "):";
            ChangeLabelText = "Change (" + SystemVariables.PL_HomeCurrencyCode + "):";
            TenderTypeObject = new TenderType(false);
            TenderTypeObjectList = new ObservableCollection<TenderType>();
            _splitPaymentsDB = new SplitPaymentsDB();
            TenderTypesEntities = new ObservableCollection<TenderTypesEntity>();
            SelectedTenderType = new TenderTypesEntity();
            OkButtonClickCommand = new RelayCommand<bool>(OkButtonClick);
            CancelButtonClickCommand = new RelayCommand(CancelButtonClick);
            _defaultOptions = _commonAccessDB.GetDefaultNotes().Result;
        }

        #endregion Constructor

        #region Functions

        public decimal GetOrderValue()
        {
            return OrderValue;
        }

        /// <summary>
        /// Returns zero when no host handler is attached, so callers always get a number.
        /// </summary>
        public decimal OrderTotalNonAccountPayment()
        {
            if (EventOrderTotalNonAccountPayment != null)
            {
                return EventOrderTotalNonAccountPayment();
            }
            return decimal.Zero;
        }

        /// <summary>
        /// Prefers the host's live total and falls back to the order value captured by LoadTheForm.
        /// </summary>
        public decimal OrderTotal()
        {
            if (EventOrderTotal != null)
            {
                return EventOrderTotal();
            }
            return OrderValue;
        }

        public decimal GetCashAmount()
        {
            return this.CashAmount;
        }

        public decimal GetChangeAmount()
        {
            return this.ChangeAmount;
        }

        /// <summary>
        /// Returns false when the tender query yields no rows, when a sales order or lay-by
        /// conversion has no account tender, or when any step throws (the error is then shown).
        /// Otherwise it returns true, including when isCaptured skips loading and keeps the current
        /// tender list. The filters below run in order and add up: account tenders are dropped,
        /// then sales-invoice tenders are kept, then lay-by tenders are kept.
        /// </summary>
        public async Task<bool> LoadTheForm(decimal orderValue, bool isCanEdit, bool isCredit, string documentNo, string currencyCode, bool isCaptured, bool isCODTermSelected, string pOSDrawer = "", bool isCashSale = false, bool isLayBy = false, string convertDocNum = "", bool isPOSReceipt = false, bool isSalesInvoice = false, bool isPOS = false, bool isSOAndLBtoInvoice = false, bool isCashPrice = false, decimal decCashAmount = 0, decimal ExchangeValue = 1m)
        {
            // A refund-style negative total is stored as its absolute value, for example -250.00
            // becomes 250.00 in both SplitOrderTotal and OrderValue.
            this.SplitOrderTotal = this.OrderValue = orderValue < decimal.Zero ? orderValue * decimal.MinusOne : orderValue;
            IsCanEdit = isCanEdit;
            _currencyCode = string.IsNullOrEmpty(currencyCode) ? SystemVariables.PL_HomeCurrencyCode : currencyCode;
            // A zero rate is ignored and the previous rate, 1 on a fresh instance, is kept, so the
            // later division in OkButtonClick does not see a zero through this path.
            if (ExchangeValue != 0)
                this.ExchangeRate = ExchangeValue;
            TotalLabelText = "Total (" + _currencyCode + "):";
            // Formats with group separators and two decimals, for example 1234.5 shows as
            // "1,234.50".
            TotalValue = OrderValue.ToString("#,##0.00");
            // Compares the raw currencyCode argument, not the fallback stored in _currencyCode,
            // with a case-sensitive string comparison. The customer counts as foreign only when
            // multicurrency is enabled as well.
            this.IsForeignCustomer = SystemVariables.PL_MulticurrencyEnabled && string.Compare(currencyCode, SystemVariables.PL_HomeCurrencyCode) != 0;

            IsLayBy = isLayBy;
            IsCredit = isCredit;
            IsCODTermSelected = isCODTermSelected;
            IsVisibleAdvancePayment = false;
            AdvancePaymentValue = decimal.Zero;
            RemainingPaymentValue = decimal.Zero;
            IsPOSReceipt = isPOSReceipt;
            IsSOAndLBtoInvoice = isSOAndLBtoInvoice;
            posDrawer = pOSDrawer;
            _documentNo = documentNo;
            _isPOS = isPOS;
            try
            {
                // When the payment is already captured, nothing is reloaded or filtered.
                if (!isCaptured)
                {
                    TenderTypesEntities = new ObservableCollection<TenderTypesEntity>();
                    var tAccounts = await _splitPaymentsDB.GetTenderTypeForSplitPayments(pOSDrawer, isCashSale);
                    TenderTypesEntities = new ObservableCollection<TenderTypesEntity>(tAccounts);

                    if (TenderTypesEntities == null || TenderTypesEntities.Count == 0)
                        return false;

                    // A sales order or lay-by conversion needs at least one account tender.
                    // Without one the user is told so, in the POS or desktop message box according
                    // to isPOS, and the load fails.
                    if (IsSOAndLBtoInvoice)
                    {
                        if (!TenderTypesEntities.Any(s => s.IsAccount))
                        {
                            var documentTypeName = isLayBy ? "Lay-by" : "Sales Order";
                            if (!isPOS)
                            {
                                System.Windows.Forms.MessageBox.Show(String.Format(ExceptionMessage.OnAccountEnableToConvertLaybyOrSO, documentTypeName),
                            System.Windows.Forms.Application.ProductName,
                            System.Windows.Forms.MessageBoxButtons.OK,
                            System.Windows.Forms.MessageBoxIcon.Information);
                            }
                            else
                            {
                                Palladium.CustomControls.CustomMessageBoxPOS.Show(String.Format(ExceptionMessage.OnAccountEnableToConvertLaybyOrSO, documentTypeName),
                            System.Windows.Forms.Application.ProductName,
                            System.Windows.Forms.MessageBoxButtons.OK,
                            System.Windows.Forms.MessageBoxIcon.Information);
                            }
                            return false;
                        }
                        // This copy keeps every tender unfiltered and only replaces the collection
                        // instance.
                        ObservableCollection<TenderTypesEntity> localTenderTypeEntities = new ObservableCollection<TenderTypesEntity>();
                        foreach (TenderTypesEntity item in TenderTypesEntities)
                        {
                            localTenderTypeEntities.Add(item);
                        }
                        TenderTypesEntities = localTenderTypeEntities;
                    }
                    // Applies to invoices, lay-bys and POS receipts that are not conversions:
                    // account tenders are removed, so these documents must be paid with
                    // non-account tenders.
                    if (!IsSOAndLBtoInvoice)
                        if (_splitPaymentTransactionType == ARSalesType.Invoice || isLayBy || isPOSReceipt)
                        {
                            ObservableCollection<TenderTypesEntity> localTenderTypeEntities = new ObservableCollection<TenderTypesEntity>();
                            foreach (TenderTypesEntity item in TenderTypesEntities)
                            {
                                if (!item.IsAccount)
                                    localTenderTypeEntities.Add(item);
                            }
                            TenderTypesEntities = localTenderTypeEntities;
                        }
                    // Runs after the account filter, so a sales invoice keeps only tenders that
                    // are both non-account (where that filter applied) and flagged IsSalesInvoice.
                    if (isSalesInvoice)
                    {
                        ObservableCollection<TenderTypesEntity> localTenderTypeEntities = new ObservableCollection<TenderTypesEntity>();
                        foreach (TenderTypesEntity item in TenderTypesEntities)
                        {
                            if (item.IsSalesInvoice)
                                localTenderTypeEntities.Add(item);
                        }
                        TenderTypesEntities = localTenderTypeEntities;
                    }
                    // Outside POS, a lay-by keeps only tenders flagged IsLayBy. On POS the lay-by
                    // list is left as filtered above.
                    if (isLayBy && !isPOS)
                    {
                        ObservableCollection<TenderTypesEntity> localTenderTypeEntities = new ObservableCollection<TenderTypesEntity>();
                        foreach (TenderTypesEntity item in TenderTypesEntities)
                        {
                            if (item.IsLayBy)
                                localTenderTypeEntities.Add(item);
                        }
                        TenderTypesEntities = localTenderTypeEntities;
                    }
                    // A read-only, non-credit load fetches the split payments already stored
                    // against documentNo, for display.
                    if (!IsCanEdit && !IsCredit)
                    {
                        InvoiceDocSplitPaymentEntities = new ObservableCollection<InvoiceDocSplitPmtEntity>();
                        var pmts = await _splitPaymentsDB.GetInvoiceDocSplitPmt(documentNo);
                        InvoiceDocSplitPaymentEntities = new ObservableCollection<InvoiceDocSplitPmtEntity>(pmts);
                    }
                }

                return true;
            }
            catch (Exception ex)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(ex, isPOS);
                return false;
            }
        }

        /// <summary>
        /// Initialize CashGuard Status
        /// </summary>
        public void InitializeCashGuardFunction(string pOSDrawer = "", CashGuardHelper cgHelper = null)
        {
            // Does nothing unless editing is allowed and at least one loaded tender is
            // device-integrated. With no helper passed in, one is built whose first name is the
            // drawer, or "CR_" plus the current user name when the drawer is blank, and whose
            // second name is "CS_" plus the user name. Each call adds the three handlers to the
            // helper it uses.
            if (IsCanEdit)
            {
                if (TenderTypesEntities.Any(x => x.IsCashGuardIntegration))
                {
                    if (cgHelper == null)
                        cgHelper = new CashGuardHelper(string.IsNullOrWhiteSpace(pOSDrawer) ? "CR_" + CommonProperties.PL_oCurrentUser.UserName : pOSDrawer, "CS_" + CommonProperties.PL_oCurrentUser.UserName);

                    cashGuardHelper = cgHelper;
                    cashGuardHelper.EventIntegrationStatusCall += new CashGuardHelper.CgIntegrationStatusCallDelegate(CashGuard_EventIntegrationStatusCall);
                    cashGuardHelper.EventIntegrationErrorCall += CashGuardHelper_EventIntegrationErrorCall;
                    cashGuardHelper.EventIntegrationLevelWarningCall += CashGuardHelper_EventIntegrationLevelWarningCall;
                    // Cash already inserted into the device is pushed to the device tender at
                    // once, before any status callback arrives.
                    if (cashGuardHelper.InsertedCashGaurdAmount != decimal.Zero)
                        this.SetCashGuardInsertedAmount(cashGuardHelper.InsertedCashGaurdAmount);
                }
            }
        }
        /// <summary>
        /// Eventhandle for CashGuard level warning
        /// </summary>
        /// <param name="warningType">CG Warning Type</param>
        /// <param name="denomination">Denomination</param>
        /// <param name="numberOf">Number Of</param>
        /// <param name="typeString">Type String</param>
        /// <param name="denominationString">Denomination String</param>
        /// <param name="warningMessage">Warning Message</param>
        /// <param name="extInfo">Extra Details</param>
        private void CashGuardHelper_EventIntegrationLevelWarningCall(LevelWarning warningType, int denomination, short numberOf, string typeString, string denominationString, string warningMessage, string extInfo)
        {
            // Empty warnings are skipped, so a blank callback does not clear and hide a log
            // already on screen.
            if (!string.IsNullOrEmpty(warningMessage))
                CashGuardErrorLog = warningMessage;
        }

        /// <summary>
        /// Event handle for Any CashGuard Error
        /// </summary>
        /// <param name="errorCode">Error Code</param>
        /// <param name="errorText">Error Message</param>
        /// <param name="extInfo">Extra Details</param>
        private void CashGuardHelper_EventIntegrationErrorCall(int errorCode, string errorText, string extInfo)
        {
            // Builds the log as code, " - ", text and extra info with no separator before the
            // extra info. For example, code 12, text "Jam" and extra info "" give "12 - Jam".
            if (!string.IsNullOrEmpty(errorText) || !string.IsNullOrEmpty(extInfo))
                CashGuardErrorLog = errorCode + " - " + errorText + extInfo;
        }

        /// <summary>
        /// CashGuard Status Call 
        /// </summary>
        /// <param name="amount">Amount</param>
        /// <param name="status">Current Status</param>
        /// <param name="mode">Current Mode</param>
        private void CashGuard_EventIntegrationStatusCall(decimal amount, Status status, StatusMode mode)
        {
            // Copies the helper's decoded mode, status and log onto the bound properties on every
            // callback. A helper log that is empty hides the log area. The tender amount is
            // updated only when the reported amount differs from the last one.
            try
            {
                cashGuardHelper.GetCashGuardStatusAndMode(status, mode);
                CGMode = cashGuardHelper.CGMode;
                CGStatus = cashGuardHelper.CGStatus;
                CashGuardErrorLog = cashGuardHelper.CashGuardErrorLog;
                if (_insertedCashGuardAmount != amount)
                {
                    SetCashGuardInsertedAmount(amount);
                    _insertedCashGuardAmount = amount;
                }
            }
            catch (Exception ex)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(ex, _isPOS);
            }
        }
        /// <summary>
        /// Event Handle to set CashGuard Amount
        /// </summary>
        /// <param name="amount">Amount</param>
        public void SetCashGuardInsertedAmount(decimal amount)
        {
            try
            {
                // A zero amount is ignored, so a reset to zero does not overwrite the amount
                // already on the tender.
                if (amount == 0)
                    return;
                decimal val = amount;
                // Only the first device-integrated tender receives the amount. The loop breaks
                // after one item.
                foreach (TenderTypesEntity item in TenderTypesEntities.Where(x => x.IsCashGuardIntegration))
                {
                    item.MethodAmount = val;
                    if (EventSetCashGuardAmount != null)
                        EventSetCashGuardAmount(item);
                    break;
                }
            }
            catch (Exception ex)
            {
                Palladium.CustomControls.ErrorDialog.ShowDialog(ex, _isPOS);

            }
        }
        /// <summary>
        /// This event handler handles the click event of Ok Button.
        /// </summary>
        /// <param name="isOk"></param>
        public async void OkButtonClick(bool isOk)
        {
            // The host is told first, with hide set to true. When a handler exists and isOk is
            // false, processing stops there. When no handler is attached, processing continues
            // whatever isOk is.
            if (EventOkButtonClick != null)
            {
                EventOkButtonClick.Invoke(isOk, true);
                if (!isOk)
                    return;
            }
            if (TenderTypesEntities != null && TenderTypesEntities.Count > 0)
            {
                if (EventUpdateProgressStatus != null)
                    EventUpdateProgressStatus("Processing Payment...");
                #region CASH GUARD CHANGES
                if (IsCanEdit)
                {
                    if (cashGuardHelper != null)
                    {
                        // The amount and edit flag are taken from the first device-integrated
                        // tender only. isCashOnTender becomes true whenever such a tender exists,
                        // whatever its amount.
                        decimal _insertedAmount = 0;
                        bool isCashOnTender = false, IsTextEditEnabled = false;
                        foreach (TenderTypesEntity item in TenderTypesEntities.Where(t => t.IsCashGuardIntegration))
                        {
                            _insertedAmount = item.MethodAmount;
                            isCashOnTender = true;
                            IsTextEditEnabled = item.IsTextEditEnabled;
                            break;
                        }
                        // Picks one of three payouts. A non-editable device tender with change
                        // calls PayoutChange(change, inserted), for example (5.00, 55.00). An
                        // editable tender with inserted cash and no change calls
                        // PayoutChange(inserted, 0), for example (40.00, 0). Any other case with
                        // inserted cash calls PayoutChange(0, inserted). A failed payout copies
                        // the helper's log, clears progress and returns before any tender is
                        // processed.
                        if (isCashOnTender && !IsTextEditEnabled && ChangeAmount != decimal.Zero)// For Cas Tender 
                        {
                            if (!cashGuardHelper.PayoutChange(ChangeAmount, _insertedAmount, _documentNo))
                            {
                                this.CashGuardErrorLog = cashGuardHelper.CashGuardErrorLog;
                                if (this.EventUpdateProgressStatus != null)
                                    this.EventUpdateProgressStatus("");
                                return;
                            }
                        }
                        else if (_insertedAmount != decimal.Zero)// for not Cash Tender
                        {
                            if (_insertedAmount != decimal.Zero && ChangeAmount == decimal.Zero && IsTextEditEnabled) //for Account 
                            {
                                if (!cashGuardHelper.PayoutChange(_insertedAmount, decimal.Zero, _documentNo))
                                {
                                    this.CashGuardErrorLog = cashGuardHelper.CashGuardErrorLog;
                                    if (this.EventUpdateProgressStatus != null)
                                        this.EventUpdateProgressStatus("");
                                    return;
                                }
                            }
                            else if (!cashGuardHelper.PayoutChange(decimal.Zero, _insertedAmount, _documentNo))
                            {
                                this.CashGuardErrorLog = cashGuardHelper.CashGuardErrorLog;
                                if (this.EventUpdateProgressStatus != null)
                                    this.EventUpdateProgressStatus("");
                                return;
                            }
                        }
                    }
                }
                #endregion
                // Only tenders with a positive amount are processed. A plain tender sets
                // _isSucessful only when it is handled first, so a card or voucher result is not
                // overwritten by a later plain tender.
                bool isFirstTender = true;
                foreach (TenderTypesEntity my in TenderTypesEntities.Where(t => t.MethodAmount > decimal.Zero))
                {
                    // An EFT tender marked manual only raises EventShowCreditCard and leaves
                    // _isSucessful unchanged. Otherwise the card transaction's result replaces
                    // _isSucessful, and both totals are refreshed from the host.
                    if (my.IsEFTIntegration)
                    {
                        if (my != null)
                            if (my.MethodAmount > decimal.Zero)
                            {
                                Decimal amountForEFT = my.MethodAmount;

                                if (my.IsMannualTransection)
                                {
                                    if (EventShowCreditCard != null) EventShowCreditCard();

                                }
                                else
                                {
                                    _isSucessful = await ProcessTransaction(amountForEFT, false);

                                    SplitOrderTotalNonAccountPayment = OrderTotalNonAccountPayment();
                                    SplitOrderTotal = OrderTotal();
                                }
                            }

                    }
                    else if (my.IsMGAIntegration)
                    {
                        // The message box appears when every other tender is non-MGA and has a
                        // zero amount, that is, when this MGA tender is the only amount entered.
                        IEnumerable<TenderTypesEntity> rem = TenderTypesEntities.Except(new List<TenderTypesEntity> { my });
                        if (rem.All(t => !t.IsMGAIntegration && t.MethodAmount == decimal.Zero))
                        System.Windows.MessageBox.Show("Redepmtion amount is higher than tender. Remaining Balance will be lost.",
                            SystemVariables.ApplicationProductName,
                            MessageBoxButton.OK,
                            MessageBoxImage.Information);

                        var tEFTTranDB = new EFTTransactionDetailsDB();
                        var mHelper = new MGAServiceHelper();

                        if (!string.IsNullOrEmpty(MGAToken) && !string.IsNullOrEmpty(MGACode))
                        {
                            // The redemption result becomes the payment outcome. Only a successful
                            // redemption is logged, with the helper's last request and response
                            // strings, as an invoicing payment against _documentNo.
                            _isSucessful = mHelper.RedeeemCode(MGACode, MGAToken);

                            if (_isSucessful)
                            {
                                var t = new EFTTransactionDetailsEntity();
                                t.InvoiceDocID = _documentNo;
                                t.EFTType = EFTTransactionType.Payment;
                                t.ModuleType = EFTTransactionModuleType.Invoicing;
                                t.RequestData = mHelper.GetLastRequestString();
                                t.ResponseData = mHelper.GetLastResponseString();
                                await tEFTTranDB.AddEFTTransactionDetails(t);
                            }
                        }
                    }
                    else
                    {
                        if (isFirstTender)
                            _isSucessful = true;
                        // Totals are refreshed from the host except when a lay-by is being turned
                        // into an invoice for its due balance.
                        if (!this.IsLBtoInvoiceDueBalance)
                        {
                            SplitOrderTotalNonAccountPayment = OrderTotalNonAccountPayment();
                            SplitOrderTotal = OrderTotal();
                        }

                        // For a foreign customer, a tender in another currency is converted to the
                        // document currency and rounded to two places, for example 100 / 2
                        // (ExchangeRate) * 1.5 (tender ExchangeValue) = 75.00. For a home
                        // customer, a foreign tender is multiplied by its own rate, for example 20
                        // * 18.25 = 365.00. Math.Round here uses banker's rounding at the
                        // midpoint.
                        if (IsForeignCustomer && my.MethodAmount != decimal.Zero)
                        {
                            if (string.Compare(my.CurrencyCode, _currencyCode) != 0)
                                my.MethodAmount = Math.Round(my.MethodAmount / ExchangeRate * my.ExchangeValue, 2);
                        }
                        else if (my.IsForeignTenderType)
                        {
                            my.MethodAmount = Math.Round(my.MethodAmount * my.ExchangeValue, 2);
                        }
                    }
                    // Cleared after any processed tender, EFT and MGA included, so a plain tender
                    // reached later no longer sets success.
                    isFirstTender = false;
                }
                if (EventUpdateProgressStatus != null)
                    EventUpdateProgressStatus("");

                // The form closes only when the held payment result is a success. When no tender
                // had an amount, _isSucessful is never set here and keeps its earlier value.
                if (EventCloseForm != null && _isSucessful)
                    EventCloseForm();



            }
        }

        /// <summary>
        /// This event handler handles the click event of Cancel Button.
        /// </summary>
        public void CancelButtonClick()
        {
            // Clears the outcome before closing, so a host that reads _isSucessful after the close
            // sees a cancelled payment.
            _isSucessful = false;
            if (EventCloseForm != null)
                EventCloseForm();
        }

        public void DisplayTenderTypeUserControl()
        {
            if (EventAddTenderTypeUserControl != null)
                EventAddTenderTypeUserControl();
        }

        /// <summary>
        /// For each tender with a positive amount, reads its FEFT settings by name, blocking on
        /// .Result, and decrypts the merchant id and server URL with the ownership key. An entry is
        /// built only when the first settings row is FEFT-integrated. Tenders without settings are
        /// skipped, so the list can come back empty.
        /// </summary>
        public List<FEFTPaymentEntity> PrepairFEFTServiceRequest(ObservableCollection<TenderTypesEntity> tenderTypesList, string documentNumber, bool IsCreditNote = false, string drawer = "")
        {
            List<FEFTPaymentEntity> localPaymentEntity = new List<FEFTPaymentEntity>();

            TenderTypesDB tDB = new TenderTypesDB();
            foreach (TenderTypesEntity TenderTypesEntity in tenderTypesList.Where(t => t.MethodAmount > decimal.Zero))
            {
                if (TenderTypesEntity != null)
                {
                    if (TenderTypesEntity.MethodAmount > decimal.Zero)
                    {
                        List<TenderTypesEntity> localFEFTSettings = tDB.GetFEFTSettings(TenderTypesEntity.Name).Result.ToList();
                        foreach (var item in localFEFTSettings)
                        {
                            item.MerchantId = EncryptionHelper.DecryptString(item.MerchantId, SystemVariables.PL_EncryptKeyOwnership);
                            item.ServerUrl = EncryptionHelper.DecryptString(item.ServerUrl, SystemVariables.PL_EncryptKeyOwnership);
                        }

                        if (localFEFTSettings != null && localFEFTSettings.Count > 0 && localFEFTSettings[0].IsFEFTIntegration)
                        {
                            // MultiEFTIntegration

                            FEFTPaymentEntity localselection = new FEFTPaymentEntity();
                            string localmobile = string.Empty;
                            // When a mobile number is required, the user is prompted. A cancelled
                            // prompt leaves the number empty and the entry is still added.
                            if (localFEFTSettings[0].IsFEFTMobileNumberRequired)
                            {
                                Palladium.CustomControls.CustomControl.ModifiedInputBox inputBox = new Palladium.CustomControls.CustomControl.ModifiedInputBox("Mobile Number:", SystemVariables.ApplicationProductName);
                                if (inputBox.ShowDialog() == true)
                                {
                                    localmobile = inputBox.ReturnValue;
                                }
                            }

                            localselection.Tillno = drawer;
                            // The prompted mobile number is carried in the CashierId field, and
                            // the drawer in Tillno.
                            localselection.CashierId = localmobile;
                            localselection.documentNumber = documentNumber;
                            localselection.Amount = TenderTypesEntity.MethodAmount;
                            localselection.TenderName = TenderTypesEntity.Name;
                            localselection.IsCreditNote = IsCreditNote;

                            localPaymentEntity.Add(localselection);
                        }
                    }
                }

            }

            return localPaymentEntity;
        }

        /// <summary>
        /// Function For Processing Transaction
        /// </summary>
        /// <param name="amount"></param>
        /// <param name="isManual"></param>
        /// <returns></returns>
        public async Task<bool> ProcessTransaction(decimal amount, bool isManual)
        {
            try
            {
                if (EvenOpenProgressStatus != null)
                    EvenOpenProgressStatus();

                // ConfigureAwait(false) lets this method's own catch and finally blocks resume off
                // the caller's context. OkButtonClick awaits without it and so resumes on its own.
                return await Task.Run(async () =>
                {
                    if (EventUpdateProgressStatus != null)
                        EventUpdateProgressStatus("Awaiting Cardholder....");
                    _eFTTransaction = new EFTTransaction(string.Empty, string.Empty, string.Empty, _documentId, isManual, amount, IsCredit, posDrawer);
                    // Blocks the worker thread until the terminal call completes. A failure
                    // surfaces as an exception and is handled by the catch block below.
                    string[] _resultString = _eFTTransaction.eftTransact().Result;
                    if (EventUpdateProgressStatus != null)
                        EventUpdateProgressStatus("");
                    if (_resultString[0] == "0")
                    {
                        if (EventOpenErrorDialog != null)
                            EventOpenErrorDialog("Approved", false);

                        if (ButtonClick == "OK")
                        {
                            return true;
                        }
                    }
                    else
                    {
                        if (EventOpenErrorDialog != null)
                            EventOpenErrorDialog(ExceptionMessage.EFTDeclined + _resultString[1], true);

                        if (ButtonClick == "Manual")
                        {
                            if (EventShowCreditCard != null)
                                EventShowCreditCard();
                            return _isSucessful;
                        }
                        else if (ButtonClick == "Retry")
                        {
                            return await ProcessTransaction(amount, isManual);
                        }
                        else if (ButtonClick == "Cancel")
                        {
                            return false;
                        }

                    }
                    return false;
                }).ConfigureAwait(false);
            }
            catch (Exception ex)
            {
                if (EventUpdateProgressStatus != null)
                    EventUpdateProgressStatus("");

                if (EventOpenErrorDialog != null)
                {
                    // A timeout is recognised only when the exception's immediate inner exception
                    // is a SocketException with TimedOut. Any other failure is reported as a
                    // decline followed by the exception text.
                    SocketException exceptionTimeOut = ex.InnerException as SocketException;
                    if (exceptionTimeOut != null && exceptionTimeOut.SocketErrorCode == SocketError.TimedOut)
                        EventOpenErrorDialog(ExceptionMessage.EFTTimeout, true);
                    else
                        EventOpenErrorDialog(ExceptionMessage.EFTDeclined + ex, true);
                }

                // Unlike the decline path, a "Manual" choice after an exception always returns
                // false, whatever _isSucessful holds.
                if (ButtonClick == "Manual")
                {
                    if (EventShowCreditCard != null)
                        EventShowCreditCard();
                    return false;
                }
                else if (ButtonClick == "Retry")
                {
                    return await ProcessTransaction(amount, isManual);
                }
                else if (ButtonClick == "Cancel")
                {
                    return false;
                }
            }
            finally
            {
                // Runs on every exit, including after a retry, so the progress text always ends
                // cleared.
                if (EventUpdateProgressStatus != null)
                    EventUpdateProgressStatus("");
            }

            return false;
        }

        public delegate void dlgtCloseForm();

        /// <summary>
        /// A plain public delegate field rather than an event, so any holder can replace or invoke
        /// it. Every close path here checks it for null first.
        /// </summary>
        public dlgtCloseForm EventCloseForm;

        private void CloseForm()
        {
            if (EventCloseForm != null)
                EventCloseForm();
        }

        public async Task<CurrencyEntity> GetAccountCurrency(string accountNumber)
        {
            return await _splitPaymentsDB.GetAccountCurrency(accountNumber);
        }

        /// <summary>
        /// Defaults to 1 when the lookup for the session date returns null or an empty string.
        /// Otherwise the text is parsed with Convert.ToDecimal, which uses the current culture and
        /// throws on text that is not a number.
        /// </summary>
        public async Task<decimal> GetExchangeRate(string customerCurrencyCode)
        {
            decimal exchangeValue = 1;
            string mainValue = await _commonAccessDB.GetExchangeRate(customerCurrencyCode, NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate);
            if (mainValue != null && mainValue.Count() > 0)
            {
                exchangeValue = Convert.ToDecimal(mainValue);
            }
            return exchangeValue;
        }

        /// <summary>
        /// Signature of EventSetCashGuardAmount: receives the device tender after its MethodAmount
        /// has been set to the inserted cash.
        /// </summary>
        public delegate void DlgtSetCashGuardAmount(TenderTypesEntity item);

        #endregion FUnctions

    }
}
