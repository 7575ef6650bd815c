/*
 * Runs the point-of-sale dashboard view model. The constructor wires each toolbar command to a
 * handler, creates the repositories and helper entities, and starts a 30-second timer that checks
 * the network link. Handlers do not open windows themselves. They raise view events such as
 * EventOpenAuthorization or EventOpenPOSLockStationForm, then read back properties the view filled
 * in. Supervisor-gated actions loop on an authorization dialog until a password matches or the
 * user cancels, then append an AuthorizeTrackingEntity to _authorizeTrackingList. The timer
 * callback can close the screen through CloseForm, which also stops the timer.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using System.Data.SqlTypes;
using GalaSoft.MvvmLight.Messaging;
using GalaSoft.MvvmLight.Command;
using System.Net.NetworkInformation;
using System.Data;
using System.IO.Ports;
using NorreLio.Palladium.Common.Settings;
using Palladium.Entities.CommonEntity;


namespace Palladium.ViewModels.PointOfSale
{
    public partial class POSDashboardViewModel : BaseViewModel
    {
        #region Properties

        #region Cashguard property
        #region CG ExchangeRate
        public decimal ExchangeRate = 1;
        #endregion CG ExchangeRate
        #endregion Cashguard property


        private bool _isSerialNumberAssigned = true;
        private List<SerialNumberAdjustEntity> _serialNumberAdjusts = new List<SerialNumberAdjustEntity>();
        private bool PL_PoleDisplayDisabled = true;
        private bool PL_POSAIBC = true;
        private bool _isFieldEnabled = true;
        private bool _isFieldDateEnabled = true;
        private bool _isAllowEditingGridCol = true;
        private bool _isReferenceVisible = true;
        private bool _isDeliveryMethodVisible = true;
        private bool _isPayWarningVisible = true;
        public string SalesName = string.Empty;
        private bool _isPaymentEnabled = true;
        private bool _isDiscountPercEnabled = true;
        private bool _isDiscountVATEnabled = true;
        private bool _isDocDateEnabled = true;
        private bool _isReqDateEnabled = true;
        private bool _isOverDueMessage = true;
        private string _cNReasonVisiblilty = "Collapsed";
        /// <summary>
        /// Read from the current user once, when the view model is built; a later change of the
        /// logged-in user does not update this field by itself.
        /// </summary>
        private string _cashier = CommonProperties.PL_oCurrentUser.UserName;
        private string _customerPaymentMode = string.Empty;
        private string _lockStationPassword = string.Empty;
        private string _requiredDate = "Required";

        private string PL_POSAcctReceipt = "";
        private string ClearCharacter = ((char)12).ToString();
        private string PL_HomeCurrencyCode = global::Palladium.Common.Shared.SystemVariables.PL_HomeCurrencyCode;
        private string _totalTextLabel = "Total Amount";
        public string TempGuid = string.Empty;
        public string CustCurrencyCode = string.Empty;
        public string CustomerCurrencyCode = global::Palladium.Common.Shared.SystemVariables.PL_HomeCurrencyCode;
        public string OrderTerms = string.Empty;
        private string _customer = string.Empty;
        private string _customerInfo = string.Empty;
        private string _processingReturnType = "SingleReturn";
        private int _dateStatCalc = 1;
        private string _custTerm = "";
        private string _customerVAT = "";
        private string _title = "Point Of Sales";
        private string _recordTitle = "Amount Tendered";
        private string _modeTitle = "Document Type (Invoice)";
        private double _posScreenItemGridFontSize = 16;
        private decimal QuantityUpsell = 1;
        /// <summary>
        /// Same value OnCallBack assigns when the network check succeeds, so the indicator shows
        /// the online colour before the first timer tick has run.
        /// </summary>
        private string _onlineIndicator = "#FF67E921"; //"Green";
        private string _savingOnCashOnTenderText = string.Empty;
        private string _grandTotalForCashOnTenderText = string.Empty;
        private string _payableForCashOnTenderText = string.Empty;

        private decimal _saleQty = 1;

        private string _customerDefaultTenderType = "";

        /// <summary>
        /// Captured from the session date at construction time, not re-read when the session date
        /// changes later.
        /// </summary>
        private DateTime _documentDate = mSysVariables.dteSessionDate;

        private mEntEnums.PL_POSEmbeddingType PL_EmbeddedType = mEntEnums.PL_POSEmbeddingType.Main_Tender;


        private global::Palladium.DataAccess.Repository.CommonAccessDB _commonAccessDB = new CommonAccessDB();

        private PaymentPlanDepositViewModel _paymentPlanDepositViewModel = new PaymentPlanDepositViewModel(true);
        private EFDInvoiceEntity _efdInvoiceEntity = new EFDInvoiceEntity();
        private List<int> _openNewScreenList = new List<int>();
        private List<MandatoryFieldsDetail> _mandatoryFields = new List<MandatoryFieldsDetail>();
        private LoadOptionalFieldNamesEntity LoadOptionalFieldNames = new LoadOptionalFieldNamesEntity();
        /// <summary>
        /// Fixed at 14 slots, each starting as null until something assigns it.
        /// </summary>
        private IList<string> _selectedFieldDataList = new string[14];
        /// <summary>
        /// Receives one record per successful supervisor authorization in VoidSaleClear and
        /// OpenExtendOfflinePeriodForm.
        /// </summary>
        List<AuthorizeTrackingEntity> _authorizeTrackingList = new List<AuthorizeTrackingEntity>();

        List<InvBinExt> _listInvBinExt = new List<InvBinExt>();
        List<InvBinExt> _listInvBinExtTemp = new List<InvBinExt>();
        List<InvExtBinEntity> _listInvBinExtRowId = new List<InvExtBinEntity>();
        List<InvExtBinEntity> _listInvBinExtRowIdBOM = new List<InvExtBinEntity>();
        List<InvBOMEntity> _listBOM = new List<InvBOMEntity>();


        public List<FrameworkElement> ButtonList = new List<FrameworkElement>();
        public List<FrameworkElement> ShortcutButtonList = new List<FrameworkElement>();

        string convertDocNum = string.Empty;

        List<SerialNumberEntity> _serialNumbers = new List<SerialNumberEntity>();
        List<JournalIdEntity> _journalId = new List<JournalIdEntity>();

        private string _editExtendedDescription = string.Empty;
        private string _editExtendedDescriptionText = string.Empty;


        private string _transTypeForReportPathPOS = "POS";
        private string _transTypeForReportPathPOSSO = "POSSO";
        private string _transTypeForReportPathPOSSQ = "POSSQ";
        private string _transTypeForReportPathPOSLB = "POSLB";
        private string _transTypeForReportPathPOSDE = "POSDE";
        private string _transTypeForReportPathPOSMR = "POSMR";


        private ObservableCollection<SalesEntity> _SalesEntities = new ObservableCollection<SalesEntity>();
        private List<SalesEntity> _cashOnTenderEntitis = new List<SalesEntity>();
        /// <summary>
        /// Array of 12 slots whose collections are all null until assigned; only the array itself
        /// is allocated here.
        /// </summary>
        private ObservableCollection<string>[] _fieldDataList = new ObservableCollection<string>[12];

        public List<InvSerialTypeEntity> BarcodeSerialLotAvailableBreakdownRules = new List<InvSerialTypeEntity>();

        public string _bCPrefix = string.Empty;
        public string _bCItemNumber = string.Empty;
        public string _bCLotNumber = string.Empty;
        public string _bCQuantity = string.Empty;
        public string _bCUnit = string.Empty;
        public string _bCExpiryDate = string.Empty;
        public string _serialLotactualPartNumber = string.Empty;
        private bool _isCustomerSearchEnabled = true;
        object objSyncLock = new object();

        #region ZambiaCountryTransactionHelperEntity
        ZambiaCountryTransactionHelperEntity _zambiaCountryTransactionHelperEntity = new ZambiaCountryTransactionHelperEntity();
        #endregion

        #region KenyaCountryTransactionHelperEntity
        KenyaCountryTransactionHelperEntity _kenyaCountryTransactionHelperEntity = new KenyaCountryTransactionHelperEntity();
        #endregion

        private string _documentOptionToolTip = "User-Defined Fields";

        private decimal _exchangeValue = 1;

        private string _returnsInvoiceNo = string.Empty;

        private string _rePrintSelectedInvoiceNo = string.Empty;

        private string lpo = string.Empty;

        private ObservableCollection<string> _fieldNameList = new ObservableCollection<string>();

        private string _cgStatus = "None";


        #endregion

        /// <summary>
        /// Order of setup: commands first, then repositories and helper entities, then the
        /// connectivity timer, then the default delivery location, and Cashguard initialisation
        /// last. The timer fires immediately, so its first check can run while the constructor is
        /// still finishing.
        /// </summary>
        public POSDashboardViewModel()
        {


            TransactionModeCommand = new RelayCommand(OpenTransactionModeForm);
            PromotionalItemsCommand = new RelayCommand(OpenPromotionalItemsForm);
            RecordClickCommand = new RelayCommand(RecordClick);
            PriceCheckCommand = new RelayCommand(PriceCheckForm);
            ApplyDiscountCommand = new RelayCommand(ApplyDiscount);
            VoidSaleClearCommand = new RelayCommand(VoidSaleClear);
            ProcessRefundCommand = new RelayCommand(ProcessRefund);
            LockStationCommand = new RelayCommand(LockStation);
            ChangeUsersLockStationCommand = new RelayCommand(ChangeUsersLockStation);
            RePrintLastInvoiceCommand = new RelayCommand(RePrintLastInvoice);
            RePrintLastInvoiceFromHistoryCommand = new RelayCommand(RePrintLastInvoiceFromHistory);
            OpenCashDrawerCommand = new RelayCommand(OpenCashDrawerClick);
            FinishSessionCommand = new RelayCommand(FinishSession);
            CashOutCloseDayCommand = new RelayCommand(CashOutCloseDay);
            POSSalesQtyCommand = new RelayCommand(OpenPOSSalesQtyForm);
            ProcessReturnCommand = new RelayCommand(ProcessReturnClick);

            AccountPaymentCommand = new RelayCommand(AccountPayment);

            TransactionOpenOrderCommand = new RelayCommand(OpenOrderCommand);
            TransactionOpenLaybyCommand = new RelayCommand(OpenLaybyCommand);
            TransactionOpenQuoteCommand = new RelayCommand(OpenQuoteCommand);
            TransactionOpenConvertOrderCommand = new RelayCommand(OpenConvertOrderCommand);
            TransactionOpenConvertQuoteCommand = new RelayCommand(OpenConvertQuoteCommand);
            TransactionOpenConvertLaybyCommand = new RelayCommand(OpenConvertLaybyCommand);
            TransactionOpenInvoiceCommand = new RelayCommand(OpenInvoiceCommand);

            InvPickerNewCommand = new RelayCommand(OpenInvPickerNewForm);
            SalesPersonCommand = new global::GalaSoft.MvvmLight.Command.RelayCommand(OpenSalesPersonNewForm);

            OnScreenKeyboardCommand = new RelayCommand(OnScreenKeyboardLaunch);

            BuyoutCostCommand = new RelayCommand(BuyoutCost);
            PayoutsCommand = new RelayCommand(OpenPayouts);
            EnterAuthorizeCommand = new RelayCommand(EnterAuthorize);
            BOMCommand = new RelayCommand(BOMClick);

            CategoryFilterCommand = new RelayCommand(OpenCategoryFilter);

            ChangeCustomerCommand = new RelayCommand(ChangeCustomerClick);
            AssignSerialLotCommand = new RelayCommand(AssignSerailLotNumbersClick);
            // The only command built with a parameter type; the binding supplies a
            // SalesDocPickerTypeToFind value that is passed straight to OpenAdjustingDocument.
            OpenAdjustingDocumentCommand = new RelayCommand<SalesDocPickerTypeToFind>(OpenAdjustingDocument);
            OpenOptionalFieldsCommand = new RelayCommand(OpenOptionalFieldsClick);

            ChangeShipToDetailsCommand = new RelayCommand(ChangeShipToDetailsClick);
            CashguardSettingsCommand = new RelayCommand(CashguardSettingsClick);

            // _posDashboardDB is used later by OpenExtendOfflinePeriodForm to store the extended
            // offline hours.
            _posDashboardDB = new POSDashboardDB();
            _tradeDiscounts = new TradeDiscounts();

            SerialNumbersEntities = new ObservableCollection<SerialNumberEntity>();

            SerialPort1 = new SerialPort();
            _pOSBOMDB = new POSBOMDB();

            ZambiaCountryTransactionHelperEntity = new ZambiaCountryTransactionHelperEntity();
            KenyaCountryTransactionHelperEntity = new KenyaCountryTransactionHelperEntity();
            EFDInvoiceData = new EFDInvoiceEntity();
            _contractPrice = new ContractPricing();


            // A due time of 0 runs the first check at once on a thread-pool thread, then every
            // 30,000 ms. The timer is kept in objIndicatorTimer so CloseForm can stop it.
            objIndicatorTimer = new System.Threading.Timer(_ =>
            {
                OnCallBack();
            }, null, 0, 30 * 1000); // every 30 sec 


            DeliveryLocationList = new ObservableCollection<CustomerLocEntity>();
            // Until customer locations are loaded, the list holds this single placeholder entry
            // named " << Default >> ".
            DeliveryLocationList.Add(new CustomerLocEntity() { LocationName = " << Default >> " });


            // Called with an empty string after every other field has been set up.
            InitializeCashGuardFunction("");


        }

        #region Methods

        /// <summary>
        /// Acts only when the view has subscribed EventCloseForm. Change(-1, -1) sets both the due
        /// time and the period to infinite, so no more connectivity checks or offline prompts run
        /// after the screen closes.
        /// </summary>
        private void CloseForm()
        {
            if (EventCloseForm != null)
            {
                if (objIndicatorTimer != null)
                {
                    objIndicatorTimer.Change(-1, -1);
                }
                EventCloseForm(true);
            }
        }

        /// <summary>
        /// Refuses to close while SaleInProgress reports a sale. It throws
        /// InvalidUserOperationException, which the catch shows, and CloseForm is skipped.
        /// POSWriteXmlSettings sits outside the try, so settings are written whether or not the
        /// close went ahead.
        /// </summary>
        private void FormClosing()
        {
            try
            {
                if (SaleInProgress())
                {
                    throw new InvalidUserOperationException("Please finish current sale before closing sales screen.");
                }

                #region Cash Guard
                // Logs out of Cashguard only when the split-payments view model and its helper
                // exist and the helper reports status "OK".
                if (_splitPaymentsViewModel != null && _splitPaymentsViewModel.cashGuardHelper != null)
                {
                    if (_splitPaymentsViewModel.cashGuardHelper.CGStatus == "OK")
                    {
                        _splitPaymentsViewModel.cashGuardHelper.Logout();
                    }
                }//End
                #endregion Cash Guard

                // The pole display is cleared before the form closes.
                PoleDisplayClear();
                CloseForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

            POSWriteXmlSettings();
        }

        /// <summary>
        /// Timer callback, run every 30 seconds off the UI thread. It sets OnlineIndicator to "Red"
        /// or the hex green, and IndicatorType to match. It starts the offline-period check only
        /// when the previous check is not still in progress.
        /// </summary>
        void OnCallBack()
        {
            if (!CommonFunctions.CheckNet())
            {
                OnlineIndicator = "Red";
                IndicatorType = "Offline";
            }
            else
            {
                OnlineIndicator = "#FF67E921";
                IndicatorType = "Online";
            }

            if (!IsExceededOfflinePeriodFnCall)
            {
                ExceededOfflinePeriod();
            }

        }

        /// <summary>
        /// Dispatcher.Invoke runs the body on the UI thread and blocks the timer thread until it
        /// returns. The body shows message boxes and dialogs, which must run on that thread.
        /// </summary>
        void ExceededOfflinePeriod()
        {
            Application.Current.Dispatcher.Invoke(new Action(() =>

                 {

                     try
                     {

                         // Set first, so timer ticks that arrive while a prompt is open skip this
                         // method. It is cleared on normal completion; if an exception reaches the
                         // catch, the flag stays set and the screen is closed.
                         IsExceededOfflinePeriodFnCall = true;

                         if (!CommonFunctions.CheckNet())
                         {
                             // Blocks on the task's Result. The user is asked only when the
                             // machine is offline and the period check reports false; when online,
                             // nothing is shown.
                             if (!IsValidOfflinePOSPeriod().Result)
                             {
                                 if (CustomMessageBoxPOS.Show("You have Exceeded the Offline Period Limit. " + Environment.NewLine + Environment.NewLine + " Would you like to Extend the Offline Period?", global::System.Windows.Forms.Application.ProductName, global::System.Windows.Forms.MessageBoxButtons.YesNo, global::System.Windows.Forms.MessageBoxIcon.Question) == global::System.Windows.Forms.DialogResult.Yes)
                                 {
                                     // Yes leads to the extend dialog and its authorization; No
                                     // closes the sales screen right away.
                                     OpenExtendOfflinePeriodForm();
                                 }
                                 else
                                 {
                                     CloseForm();
                                 }
                             }
                         }

                         IsExceededOfflinePeriodFnCall = false;
                     }
                     catch (Exception ex)
                     {
                         CloseForm();
                     }

                 }
          ));

        }

        /// <summary>
        /// Asks to extend the offline period, authorizes non-admins, and stores the new hours. If
        /// the view declines the extend dialog, the screen closes. If no view subscribed the event,
        /// nothing happens.
        /// </summary>
        void OpenExtendOfflinePeriodForm()
        {
            if (EventOpenPOSOfflinePeriodForm != null)
            {
                if (EventOpenPOSOfflinePeriodForm())
                {
                    #region Authorize

                    bool authRequired = true;
                    // An administrator extends without a second sign-off.
                    if (CommonProperties.PL_oCurrentUser.IsAdmin)
                    {
                        authRequired = false;
                    }

                    if (authRequired)
                    {
                        _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.AdministratorUserAuthorization, true);

                        _authorizationViewModel.WindowTitle = "Offline Period Limit " + _authorizationViewModel.WindowTitle;

                        // Fetches users synchronously and offers only admins or users with
                        // POSDrawers set. The void flow builds its list differently: POSDrawers
                        // users who are not locked out.
                        _authorizationViewModel.UserList = new ObservableCollection<UserEntity>(new List<UserEntity>(_commonAccessDB.GetARUsers().Result).Where(a => a.IsAdmin || a.POSDrawers == true));

                        bool authRepeat;

                        do
                        {
                            authRepeat = false;

                            bool result = false;

                            if (EventOpenAuthorization != null)
                            {
                                result = EventOpenAuthorization(_authorizationViewModel);
                            }

                            //If the user decides to cancel the entry
                            if (!result)
                            {
                                // Cancelling authorization restarts this method from the top, so
                                // the extend dialog shows again. Declining it there closes the
                                // screen.
                                OpenExtendOfflinePeriodForm();
                                return;
                            }

                            // A wrong password shows the standard failure warning, clears the
                            // typed password and loops. The same view model and selected user are
                            // kept for the retry.
                            if (!CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                            {
                                CustomMessageBoxPOS.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, global::System.Windows.Forms.MessageBoxButtons.OK, global::System.Windows.Forms.MessageBoxIcon.Warning);
                                _authorizationViewModel.Password = null;
                                authRepeat = true;
                            }
                        }
                        while (authRepeat);

                        // Records who authorized and who was logged in, with DocType 2 and
                        // ChangeType 8, plus the reason code when one was chosen. The void flow
                        // uses ChangeType 9.
                        AuthorizeTrackingEntity tracking = new AuthorizeTrackingEntity();
                        tracking.DocType = 2;
                        tracking.IsAdjust = false;
                        tracking.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                        tracking.UserName = CommonProperties.PL_oCurrentUser.UserName;
                        tracking.ChangeType = 8;
                        if (!string.IsNullOrEmpty(_authorizationViewModel.SelectedAuthorizationReason))
                        {
                            tracking.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                        }

                        _authorizeTrackingList.Add(tracking);
                    }

                    #endregion

                    // Reached only after the extend dialog was accepted and, for non-admins, a
                    // password matched. OfflinePeriodHours is used as it stands after the dialog.
                    _posDashboardDB.ExtendOfflinePOSPeriodHours(OfflinePeriodHours);
                }
                else
                {
                    // Declining the extend dialog ends the session on this screen.
                    CloseForm();
                }
            }
        }

        /// <summary>
        /// Loads the default notes synchronously. Layby visibility and enabled state both follow
        /// ARLaybySO. OpenInvPickerNewForm reads _defaultOptions when layby is checked, so this
        /// must have run before then.
        /// </summary>
        public void GetControlOptions()
        {
            _defaultOptions = _commonAccessDB.GetDefaultNotes().Result;
            IsLaybyVisibility = _defaultOptions.ARLaybySO;
            IsLaybyEnabled = _defaultOptions.ARLaybySO;
        }

        /// <summary>
        /// Returns three item font sizes through out parameters and sets the dashboard's font and
        /// layout properties from the primary screen width. There are four width tiers: above 1440,
        /// 1280 to 1440, 801 to 1279, and 800 or less. The initial out values are overwritten by
        /// whichever tier matches.
        /// </summary>
        public void GetCustomFontSize(out double itemTitle, out double itemLabel, out double itemText)
        {
            itemTitle = 12;
            itemLabel = 9;
            itemText = 10;

            // Only the primary monitor's pixel bounds are used, whatever monitor the window is on.
            var width = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width;
            var height = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height;

            // Example at 1920x1080: menu title width 1920/10-20=172 and keyboard 1536 by 360.
            // Image width is ((1080-85)/7-15)/2.6; with integer division that is (142-15)/2.6,
            // about 48.8, and the height is the same. Textbox width is 1920/8.5, about 225.9.
            POSMenuTitleWidth = width / 10 - 20;
            KeyboardWidth = width * 0.8;
            KeyboardHeight = height / 3;
            POSMenuImageWidth = ((height - 85) / 7 - 15) / 2.6;
            POSMenuImageHeight = POSMenuImageWidth;
            TopMenuTextboxWidth = width / 8.5;

            // Widest tier: largest fonts, a 360x290 cash-or-account popup and a 600x480
            // transaction-mode popup.
            if (width > 1440)
            {

                itemTitle = 16;
                itemLabel = 12;
                itemText = 16;
                this.POSToolBoxFontSize = 16;
                this.PosGridHeaderFontSize = 15;
                this.POSGridCellFontSize = 14;
                PosTotalTextFontSize = 26;
                PosTotalLabelFontSize = 24;
                PosTotalItemsFontSize = 16;
                POSCashOrAccountHeight = 290;
                POSCashOrAccountWidth = 360;

                POSTransactionModeWidth = 600;
                POSTransactionModeHeight = 480;
            }
            else if ((width <= 1440) && (width >= 1280))
            {
                itemTitle = 14;
                itemLabel = 10;
                itemText = 14;
                this.POSToolBoxFontSize = 13;
                this.POSGridCellFontSize = 11;
                this.PosGridHeaderFontSize = 12;
                PosTotalTextFontSize = 24;
                PosTotalLabelFontSize = 20;
                PosTotalItemsFontSize = 14;
                POSCashOrAccountHeight = 250;
                POSCashOrAccountWidth = 320;

                POSTransactionModeWidth = 540;
                POSTransactionModeHeight = 450;
            }
            else if ((width < 1280) && (width > 800))
            {

                itemTitle = 12;
                itemLabel = 9;
                itemText = 12;
                this.POSToolBoxFontSize = 10;
                this.POSGridCellFontSize = 10;
                this.PosGridHeaderFontSize = 11;
                PosTotalTextFontSize = 18;
                PosTotalLabelFontSize = 14;
                PosTotalItemsFontSize = 10;
                POSCashOrAccountHeight = 230;
                POSCashOrAccountWidth = 300;

                POSTransactionModeWidth = 440;
                POSTransactionModeHeight = 430;
            }
            else if (width <= 800)
            {
                itemTitle = 12;
                itemLabel = 9;
                itemText = 12;
                this.POSToolBoxFontSize = 9;
                this.POSGridCellFontSize = 8;
                this.PosGridHeaderFontSize = 8;
                PosTotalTextFontSize = 14;
                PosTotalLabelFontSize = 12;
                PosTotalItemsFontSize = 10;
                POSCashOrAccountHeight = 230;
                POSCashOrAccountWidth = 300;

                POSTransactionModeWidth = 440;
                POSTransactionModeHeight = 430;
            }
            else
            {
                itemTitle = 12;
                itemLabel = 9;
                itemText = 10;
                this.POSToolBoxFontSize = 9;

                PosTotalTextFontSize = 9;

                PosTotalItemsFontSize = 8;
            }
        }

        private void OpenTransactionModeForm()
        {
            if (EventOpenTransactionModeForm != null)
            {
                EventOpenTransactionModeForm();
            }
        }

        /// <summary>
        /// Price-list choice: the POS price list when the system is set to use it, otherwise the
        /// customer's. When layby is checked and layby pricing is on, the layby price list
        /// overrides both.
        /// </summary>
        public void OpenInvPickerNewForm()
        {
            if (EventOpenInvPickerNew != null)
            {
                string priceList = SystemVariables.PL_UsePosPricelist ? SystemVariables.PL_PosPricelist : CustomerPricelist;

                if (IsLBChecked)
                {
                    if (_defaultOptions.IsLaybyPriceList)
                    {
                        priceList = _defaultOptions.ARLaybyPricelist;
                    }
                }
                // Passes the current search text, -1, the default inventory location and the
                // chosen price list to the view's picker.
                EventOpenInvPickerNew(AutoSearch, -1, DefaultInvLocation, priceList);
            }
        }

        private void OpenSalesPersonNewForm()
        {
            if (EventOpenSalesPersonForm != null)
            {
                EventOpenSalesPersonForm();
            }
        }

        private void OpenPromotionalItemsForm()
        {
            if (EventOpenPromotionalItemsForm != null)
            {
                EventOpenPromotionalItemsForm();
            }
        }

        /// <summary>
        /// Resets SaleQty to 1 before the quantity dialog. If the dialog returns false, it resets
        /// it again, dropping any value entered before cancelling.
        /// </summary>
        private void OpenPOSSalesQtyForm()
        {
            if (EventOpenPOSSalesQtyForm != null)
            {
                SaleQty = 1;

                if (!EventOpenPOSSalesQtyForm())
                {
                    SaleQty = 1;
                }
            }
        }

        private void PriceCheckForm()
        {
            if (EventOpenPriceCheckForm != null)
            {
                // Sends the current customer and default location so the check uses their pricing.
                // Focus returns to the search box even if no view is subscribed.
                EventOpenPriceCheckForm(Customer, this.DefaultInvLocation);
            }
            FocusAutoSerch();
        }

        /// <summary>
        /// Clears the current sale after the permission checks, a supervisor sign-off when needed,
        /// and a confirmation. Every exit path returns focus to the search box.
        /// </summary>
        private async void VoidSaleClear()
        {

            // In cash mode an empty grid has nothing to void, so it returns quietly. In account
            // mode the method carries on even with no lines.
            if (SalesEntities.Count < 1 && PL_POSCashMode)
            {
                FocusAutoSerch();
                return;
            }

            // Voids turned off by configuration end the command without any message.
            if (!PL_POSAllowVoids)
            {
                FocusAutoSerch();
                return;
            }

            bool authRequired = true;
            // A cashier whose POSDrawers flag is true voids without a second user.
            if ((bool)CommonProperties.PL_oCurrentUser.POSDrawers == true)
            {
                authRequired = false;
            }

            if (authRequired)
            {
                _authorizationViewModel = new AuthorizationViewModel(AuthorizationType.AdministratorUserAuthorization, true);
                _authorizationViewModel.WindowTitle = "Void " + _authorizationViewModel.WindowTitle;
                // Awaits the user list and offers only users with POSDrawers set who are not
                // locked out.
                _authorizationViewModel.UserList = new ObservableCollection<UserEntity>(new List<UserEntity>(await _commonAccessDB.GetARUsers()).Where(a => a.POSDrawers == true && a.IsLockedOut == false));

                bool authRepeat;

                do
                {
                    authRepeat = false;

                    bool result = false;

                    if (EventOpenAuthorization != null)
                    {
                        result = EventOpenAuthorization(_authorizationViewModel);
                    }

                    //If the user decides to cancel the entry
                    if (!result)
                    {
                        // Cancelling the authorization dialog abandons the void and leaves the
                        // sale intact.
                        FocusAutoSerch();
                        return;
                    }

                    if (!CommonFunctions.PasswordMatches(_authorizationViewModel.Password, _authorizationViewModel.SelectedUser.Password))
                    {
                        CustomMessageBoxPOS.Show(SystemVariables.PasswordFailure, SystemVariables.ApplicationProductName, global::System.Windows.Forms.MessageBoxButtons.OK, global::System.Windows.Forms.MessageBoxIcon.Warning);
                        _authorizationViewModel.Password = null;
                        authRepeat = true;
                    }
                }
                while (authRepeat);

                // Same shape as the offline-extension record, but with ChangeType 9 for a void.
                AuthorizeTrackingEntity tracking = new AuthorizeTrackingEntity();
                tracking.DocType = 2;
                tracking.IsAdjust = false;
                tracking.AuthUserName = _authorizationViewModel.SelectedUser.UserName;
                tracking.UserName = CommonProperties.PL_oCurrentUser.UserName;
                tracking.ChangeType = 9;
                if (!string.IsNullOrEmpty(_authorizationViewModel.SelectedAuthorizationReason))
                {
                    tracking.ReasonCode = _authorizationViewModel.SelectedAuthorizationReason;
                }

                _authorizeTrackingList.Add(tracking);
            }

            // Same as PL_POSCashMode || SalesEntities.Count > 0. Cash mode always asks for
            // confirmation. Account mode asks only when lines exist, so an empty account-mode sale
            // is cleared without a prompt.
            if (PL_POSCashMode || (!PL_POSCashMode && SalesEntities.Count > 0))
            {
                if (CustomMessageBoxPOS.Show("Void / Clear current Sale?", global::System.Windows.Forms.Application.ProductName, global::System.Windows.Forms.MessageBoxButtons.YesNo, global::System.Windows.Forms.MessageBoxIcon.Question) == global::System.Windows.Forms.DialogResult.No)
                {
                    FocusAutoSerch();
                    return;
                }
            }

            // ClearForm(true) performs the actual reset once every gate has passed.
            ClearForm(true);
            FocusAutoSerch();
        }

        /// <summary>
        /// Turns refund mode on or off for invoices. It only switches the mode and the total label;
        /// no items are touched here.
        /// </summary>
        private void ProcessRefund()
        {
            if (!IsInvoiceChecked)
            {
                CustomMessageBoxPOS.Show("You cannot Refund Inventory Items on Non-Invoice Documents", global::System.Windows.Forms.Application.ProductName, global::System.Windows.Forms.MessageBoxButtons.OK, global::System.Windows.Forms.MessageBoxIcon.Warning);
                return;
            }

            try
            {
                // The rule checks throw inside the try so a single catch shows each message
                // through ErrorDialog and then returns.
                if (SalesEntities.Count > 0)
                {
                    throw new InvalidUserOperationException("Refunds mode cannot be set while entering a sale.");
                }

                if (!PL_POSAllowReturns)
                {
                    throw new InvalidUserOperationException("Refunds have been disabled by your administrator.");
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return;
            }

            // When refund mode is already on, this command offers to turn it off. Yes restores the
            // "Total Amount" label; No leaves refunds on.
            if (IsReturnVisible)
            {
                if (CustomMessageBoxPOS.Show("Do you wish to cancel refunds mode?", global::System.Windows.Forms.Application.ProductName, global::System.Windows.Forms.MessageBoxButtons.YesNo, global::System.Windows.Forms.MessageBoxIcon.Question) == global::System.Windows.Forms.DialogResult.Yes)
                {
                    IsReturnVisible = false;
                    TotalTextLabel = "Total Amount";
                    FocusAutoSerch();
                    return;
                }

                FocusAutoSerch();
                return;
            }

            // Turns refund mode on and relabels the total "Total Refund" while the grid is empty.
            IsReturnVisible = true;
            TotalTextLabel = "Total Refund";

            FocusAutoSerch();
        }

        private void OnScreenKeyboardLaunch()
        {
            try
            {
                // Any exception from launching the keyboard is swallowed, and focus still goes
                // back to the search box.
                if (EventOpenPOSOnScreenKeyboardLaunchForm != null)
                {
                    EventOpenPOSOnScreenKeyboardLaunchForm();
                }
            }

            catch { }
            FocusAutoSerch();
        }

        /// <summary>
        /// Locks the station until the current user's password is entered or the user switches to
        /// another user.
        /// </summary>
        private void LockStation()
        {
            // Both values are reset before the loop, so a flag or password left from an earlier
            // lock cannot unlock this one.
            IsChangeUsersLockClick = false;
            LockStationPassword = string.Empty;

            bool authRepeat;

            do
            {
                authRepeat = false;

                if (EventOpenPOSLockStationForm != null)
                {
                    // The loop relies on the subscribed lock dialog setting LockStationPassword or
                    // IsChangeUsersLockClick before it returns.
                    EventOpenPOSLockStationForm();
                }

                if (IsChangeUsersLockClick == false)
                {
                    // The typed password is checked against the current user's stored hash. A
                    // mismatch clears it and shows the lock dialog again.
                    if (!CommonFunctions.PasswordMatches(LockStationPassword, CommonProperties.PL_oCurrentUser.ReadHashedPassword))
                    {
                        LockStationPassword = string.Empty;
                        authRepeat = true;
                    }
                }
                else
                {
                    // Choosing change users hands over to ChangeUsersLockStation and ends the loop
                    // without a password check.
                    ChangeUsersLockStation();
                }
            }
            while (authRepeat);

            FocusAutoSerch();
        }

        #endregion Methods
    }
}
