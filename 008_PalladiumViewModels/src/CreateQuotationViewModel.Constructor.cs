using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using CommonEntity = Palladium.Entities.CommonEntity;
using Palladium.Report.CS;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Net.Http;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;
using System.Windows.Documents;
using System.Windows.Forms;
using static Palladium.Common.Enums.EnumHelper;
using Application = System.Windows.Application;

namespace Palladium.ViewModels
{
    /// <summary>
    /// Class used for Create Quotation screen, calculations and data settings
    /// </summary>   
    public partial class CreateQuotationViewModel : BaseViewModel
    {
        #region Properties
        /// <summary>
        /// These are the transaction codes used to build the report file name for invoice jobs,
        /// process jobs and quotes.
        /// </summary>
        private string _transTypeForReportPathIJB = "WSIJB"; // variable is used for file name
        private string _transTypeForReportPathPJB = "WSPJB"; // variable is used for file name
        private string _transTypeForReportPathQU = "WSQU"; // variable is used for file name

        private List<AuthorizeTrackingEntity> _authorizeTrackingList = new List<AuthorizeTrackingEntity>();

        /// <summary>
        /// Instance of Workshop Document Ref Chg used to populate that view model
        /// </summary>
        private WorkshopDocRefChgViewModel _workshopDocRefChgViewModel = new WorkshopDocRefChgViewModel();

        private string _usedQtyTooltipText = string.Empty;
        private List<SerialNumberAdjustEntity> _serialNumberAdjusts = new List<SerialNumberAdjustEntity>();
        private List<JournalIdEntity> _journalId = new List<JournalIdEntity>();
        public string DocNumberForNavigate = string.Empty;
        private bool _isPreviewEnabled = true;
        private bool _isConvertVisible = true;
        private bool _isConvertEnabled = true;
        private bool _isVATNoVisible = true;
        private bool _isVATNoTextVisible = true;
        public bool IsMustStartNewAfterRecord = true;
        /// <summary>
        /// Holds the five summary totals shown for the document.
        /// </summary>
        private decimal[] _summaryAmount = new decimal[5];
        private List<ItemWeightListEntity> _lstPartNumbers = new List<ItemWeightListEntity>();
        private string _ownerDisplayName = "";
        private string _customerDisplayName = "";
        private bool _isAvailableCreditEnabled = true;
        private bool _isSalesPersonEnabled = true;
        private bool _isDepartmentEnabled = true;
        private bool _isTechnicianEnabled = true;
        private bool _isTermsEnabled = true;
        private bool _isMenuStrip1Enabled = true;
        private bool _isToolStrip1Enabled = true;
        private bool _isRecordEnabled = true;
        /// <summary>
        /// 31 Dec 9998 is used as the upper limit for the document and required date pickers.
        /// </summary>
        private DateTime _maxDocumentDate = new DateTime(9998, 12, 31);
        private DateTime _maxRequiredDate = new DateTime(9998, 12, 31);
        private bool _isDeliveryMethodVisible = true;
        private bool _isWeightBtnEnabled = true;
        private bool _isWeightEnabled = true;
        private bool _isVolumetricEnabled = true;
        private bool _isDeliveryCostReadOnly = true;
        private bool _isExchangeVisible = true;
        private bool _isExchangeEnabled = true;
        private bool _isExchangeBtnEnabled = true;
        private bool _isExchangeSpinEditEnabled = true;
        private bool _isVisibleGridColTaxCode = true;
        private bool _isVisibleGridColTax = true;
        private bool _isToolPaymentVisible = true;
        private bool _isToolPaymentEnabled = true;
        private bool _isSplitPaymentEnabled = true;
        private bool _isPaymentVisible = true;
        private bool _isPaymentEnabled = true;
        private bool _isAccNumberVisible = true;
        private bool _isChangeDocInfoVisible = true;
        private bool _isChangeCustomerVisible = true;
        private bool _isEditChangeReferenceNotesVisible = true;
        private bool _isChangeDocToolStripSeparatorVisible = true;
        private bool _isEditMenuSeparatorVisible = true;
        private bool _isFileEditChangeCustEnabled = true;
        private bool _isChangeDocInfoEnabled = true;
        private bool _isEditChangeReferenceNotesEnabled = true;
        private bool _isAccDescVisible = true;
        private bool _isChangeVisible = true;
        private bool _isChangeEnabled = true;
        /// <summary>
        /// Payments default to the home currency at an exchange rate of 1.
        /// </summary>
        private string _selectedPaymentCurrency = SystemVariables.PL_HomeCurrencyCode;
        private decimal _selectedPaymentExchangeValue = 1M;
        /// <summary>
        /// Replaced in SetPaymentDetails by the name of the last tender type flagged as an account.
        /// </summary>
        public string OnAccount = "On Account";
        private AccountsReceivable.PaymentPlanDepositViewModel _paymentPlanDepositViewModel = new AccountsReceivable.PaymentPlanDepositViewModel(false);
        /// <summary>
        /// The default tender type for a customer until one is loaded.
        /// </summary>
        private string _customerDefaultTenderType = "Cash";
        private bool _isStatusTypeEnabled = true;
        private List<InvExtBinEntity> _listInvBinExt = new List<InvExtBinEntity>();
        private List<InvExtBinEntity> _listInvBinExtTemp = new List<InvExtBinEntity>();
        private List<InvExtBinEntity> _listInvBinExtRowid = new List<InvExtBinEntity>();
        private bool _isAllowNegInv = true;
        public RequisitionHelperEntity RequisitionHelperEntityFromIR = new RequisitionHelperEntity();
        private string _quoteDocID = string.Empty;
        private bool _isOverDueMessage = true;
        private bool _isViewPriceEnabled = true;
        private bool _isNewEnabled = true;
        private bool _isOpenEnabled = true;
        private bool _isPreviousNumberEnabled = true;
        private bool _isNextNumberEnabled = true;
        private bool _isAttachFileEnabled = true;
        private bool _isCRMEnabled = true;
        private bool _isCRMVisible = true;
        private CommonEntity.EFDInvoiceEntity _efdInvoiceEntity = new CommonEntity.EFDInvoiceEntity();
        private string lpo = string.Empty;
        private CommonEntity.ZambiaCountryTransactionHelperEntity _zambiaCountryTransactionHelperEntity = new CommonEntity.ZambiaCountryTransactionHelperEntity();
        private KenyaCountryTransactionHelperEntity _kenyaCountryTransactionHelperEntity = new KenyaCountryTransactionHelperEntity();
        private bool _isAdjustVisible = true;
        private bool _isJobClosedFromIR = true;
        public string QuoteDocNumber = string.Empty;
        private bool isServiceableItemOptional = true;
        private bool _isCentersVisible = true;
        private bool _isProjectEnabled = true;
        private string _cgStatus = "None";
        private string _viewQuoteLabel = "View Quotation";

        #endregion

        #region Constructor
        /// <summary>
        /// Custructor to declare all the global variables, observable collection and load the default details
        /// </summary>
        /// <param name="transType"></param>
        /// <param name="interestOrCyclingBilling"></param>
        public CreateQuotationViewModel(WSTransactionType transType, bool interestOrCyclingBilling = false)
        {
            // The transaction type must be set before SetDocNumberLabel runs, because that method
            // chooses the title, labels, column visibility and colours from it.
            _transactionType = transType;
            IsVATNoEnabled = false;
            SetDocNumberLabel();

            ServiceableItemTypeFieldEntities = new ObservableCollection<ServiceableItemTypeOptFieldsEntity>();
            ProcessDocDTEntities = new ObservableCollection<SalesEntity>();

            // Keeps one row in the grid so it is never empty. CallParkOnQty and NewButtonClick use
            // Count - 1 as the focused row index, and that index would be -1 with no rows.
            ProcessDocDTEntities.Add(new SalesEntity()); // adding one extra row so that it wont come empty while loading

            ServiceableItemCodeList = new ObservableCollection<ServiceableItemsEntity>();
            JobTemplateCodeList = new ObservableCollection<JobTemplateEntity>();

            // The data access objects are created here, before GetDefaultOpetions,
            // LoadTechnicians, LoadServiceableItemCodeList and SetPaymentDetails are called. Those
            // methods use them.
            _createQuotationDB = new CreateQuotationDB();
            _commonAccessDB = new CommonAccessDB();
            _serviceableItemsDB = new ServiceableItemsDB();
            _workshopDocPickerDB = new WorkshopDocPickerDB();
            _jobTemplateDB = new JobTemplateDB();
            _salesDB = new SalesDB();
            _salesPricePickerDB = new SalesPricePickerDB();
            _inventoryRequisitionDB = new InventoryRequisitionDB();
            _contractBillingDB = new ContractBillingDB();

            _deliveryCostList = new List<Palladium.Entities.AccountsReceivable.DeliveryCostsEntity>();

            CustomerExemptions = new clTaxExemptions();

            _deliveryCostViewModel = new AccountsReceivable.DeliveryCostsViewModel();

            InternalAssetInfo = new ServiceableItemsEntity();
            SalesPersonListGridCol = new List<string>();
            ZambiaCountryTransactionHelperEntity = new CommonEntity.ZambiaCountryTransactionHelperEntity();
            KenyaCountryTransactionHelperEntity = new KenyaCountryTransactionHelperEntity();
            EFDInvoiceData = new CommonEntity.EFDInvoiceEntity();
            _contractPrice = new HelperClasses.ContractPricing();
            SelectedTabPage = new DevExpress.Xpf.Core.DXTabItem { Name = "tpgInventory" };

            FileCount = 0;
            InventoryTypeTotal = SystemVariables.PL_HomeCurrencySymbol + " 0.00";
            LabourTypeTotal = SystemVariables.PL_HomeCurrencySymbol + " 0.00";
            BuyoutTypeTotal = SystemVariables.PL_HomeCurrencySymbol + " 0.00";
            RecoveryTypeTotal = SystemVariables.PL_HomeCurrencySymbol + " 0.00";

            _tradeDiscounts = new HelperClasses.TradeDiscounts();
            SummaryOfWorshop = new SummaryOfWorshopEntityNew();

            #region OpenUserFormCommand

            /// <summary>
            /// Command used to Open Users popup from here
            /// </summary>
            OpenUserFormCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenUserForm);  // Binding Open User form command

            #endregion OpenUserFormCommand

            #region OpenServiceableItemPickerCommand

            /// <summary>
            /// Command used to open serviceable item picker from header fields
            /// </summary>
            OpenServiceableItemPickerCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenServiceableItemPicker);

            #endregion OpenServiceableItemPickerCommand

            #region PickInventoryItemCommand

            /// <summary>
            /// Command used to fire the inventory picker
            /// </summary>
            PickInventoryItemCommand = new GalaSoft.MvvmLight.Command.RelayCommand(PickInventory);

            #endregion

            #region DeleteLineCommand

            /// <summary>
            /// Command used to delete the row from the grid
            /// </summary>
            DeleteLineCommand = new GalaSoft.MvvmLight.Command.RelayCommand(DeleteRowToolStripMenuItemClick);

            #endregion

            #region TaxCodeClickCommand

            /// <summary>
            /// Command used to display the tax calculation (sales)
            /// </summary>
            TaxCodeClickCommand = new GalaSoft.MvvmLight.Command.RelayCommand(TaxCodeClick);

            #endregion

            #region OpenCustomerPickerCommand

            /// <summary>
            /// Command used to fire the customer picker
            /// </summary>
            OpenCustomerPickerCommand = new GalaSoft.MvvmLight.Command.RelayCommand<bool>(OpenCustomerPicker);

            #endregion

            #region CellValueChangedCommand

            /// <summary>
            /// Command used to calculate the line information when cell value is changed
            /// </summary>
            CellValueChangedCommand = new GalaSoft.MvvmLight.Command.RelayCommand(CellValueChanged);

            #endregion

            #region OpenAccountBalanceCommand

            /// <summary>
            /// Command used to display the account balance pop up
            /// </summary>
            OpenAccountBalanceCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenAccountBalance);

            #endregion

            #region OpenOrdersCommand

            /// <summary>
            /// Command used to display the orders list pop up
            /// </summary>
            OpenOrdersCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenOrders);

            #endregion

            #region OpenQuotesCommand

            /// <summary>
            /// Command used to display the quotes list pop up
            /// </summary>
            OpenQuotesCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenQuotes);

            #endregion

            #region OpenAvailableCreditCommand

            /// <summary>
            /// Command used to display the available credit pop up
            /// </summary>
            OpenAvailableCreditCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenAvailableCredit);

            #endregion

            #region OpenFileBrowserCommand

            /// <summary>
            /// Command used to display the file import browser
            /// </summary>
            OpenFileBrowserCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenFileBrowser);

            #endregion

            #region ClearFormCommand

            /// <summary>
            /// Command used to clear the form
            /// </summary>
            ClearFormCommand = new GalaSoft.MvvmLight.Command.RelayCommand(NewButtonClick);

            #endregion

            #region OpenWorkshopPickerCommand

            /// <summary>
            /// Command used to open the workshop picker
            /// </summary>
            OpenWorkshopPickerCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenWorkshopPicker);

            #endregion

            #region OpenWorkshopPickerQuotationCommand

            /// <summary>
            /// Command used to open the workshop picker for quotations
            /// </summary>
            OpenWorkshopPickerQuotationCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenWorkshopPickerQuotation);

            #endregion

            #region PreviousDocNumberCommand

            /// <summary>
            /// Command used to get the previous doc number
            /// </summary>
            PreviousDocNumberCommand = new GalaSoft.MvvmLight.Command.RelayCommand(NavigatePreviousDocNumber);

            #endregion

            #region NextDocNumberCommand

            /// <summary>
            /// Command used to get the next doc number
            /// </summary>
            NextDocNumberCommand = new GalaSoft.MvvmLight.Command.RelayCommand(NavigateNextDocNumber);

            #endregion

            #region AdjustClickCommand

            /// <summary>
            /// Command used to display the adjust window option
            /// </summary>
            AdjustClickCommand = new GalaSoft.MvvmLight.Command.RelayCommand(AdjustClick);

            #endregion

            #region NewLineAddCommand

            /// <summary>
            /// Command used to insert new line above  frm the grid
            /// </summary>
            NewLineAddCommand = new GalaSoft.MvvmLight.Command.RelayCommand(InsertRowAboveToolStripMenuItem);

            #endregion

            #region OpenViewImagesCommand

            /// <summary>
            /// Command used to open the view images windows
            /// </summary>
            OpenViewImagesCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenViewImages);

            #endregion

            #region OpenItemImportCommand

            /// <summary>
            /// Command used to open the item import window
            /// </summary>
            OpenItemImportCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenItemImport);

            #endregion

            #region BuyoutCostCommand

            /// <summary>
            /// Command used to open the buyout cost
            /// </summary>
            BuyoutCostCommand = new GalaSoft.MvvmLight.Command.RelayCommand(BuyoutCost);

            #endregion

            #region RecordClickCommand

            /// <summary>
            /// Command used to record the details and saved them to the database
            /// </summary>
            RecordClickCommand = new GalaSoft.MvvmLight.Command.RelayCommand(FileRecord);

            #endregion

            #region OpenItemWeightCommand

            /// <summary>
            /// Command used to open the item weight pop up window
            /// </summary>
            OpenItemWeightCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenItemWeight);

            #endregion

            #region ExchangeRateCommand

            /// <summary>
            /// Command used to open the exchange rate pop up window
            /// </summary>
            ExchangeRateCommand = new GalaSoft.MvvmLight.Command.RelayCommand(ExchangeRateClick);

            #endregion

            #region DeliveryCostCommand

            /// <summary>
            /// Command used to open the delivery cost pop up window
            /// </summary>
            DeliveryCostCommand = new GalaSoft.MvvmLight.Command.RelayCommand(CalculateDeliveryCost);

            #endregion

            #region RemoveFileDocumentClickCommand

            /// <summary>
            /// Command used to remove the attachments
            /// </summary>
            RemoveFileDocumentClickCommand = new GalaSoft.MvvmLight.Command.RelayCommand(RemoveFileDocumentClick);

            #endregion

            #region IssueWorkCommand

            /// <summary>
            /// Command used to issue work to the job
            /// </summary>
            IssueWorkCommand = new GalaSoft.MvvmLight.Command.RelayCommand(IssueWorkClick);

            #endregion

            #region ConvertDocumentClickCommand

            /// <summary>
            /// Command used to convert the orderlines from quote to order
            /// </summary>
            ConvertDocumentClickCommand = new GalaSoft.MvvmLight.Command.RelayCommand(ConvertDocumentClick);

            #endregion

            #region SplitPaymentButtonClickCommand

            /// <summary>
            /// Command used to split the payment in payment window
            /// </summary>
            SplitPaymentButtonClickCommand = new GalaSoft.MvvmLight.Command.RelayCommand(SplitPaymentButtonClick);

            #endregion

            #region ReceiptAccountChangeButtonClickCommand

            /// <summary>
            /// Command used to change the VAT account in payment window
            /// </summary>
            ReceiptAccountChangeButtonClickCommand = new GalaSoft.MvvmLight.Command.RelayCommand(ReceiptAccountChangeButtonClick);

            #endregion

            #region OpenPriceStockCheckCommand

            /// <summary>
            /// Command used to open the prices and stock check
            /// </summary>
            OpenPriceStockCheckCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenPriceStockCheck); // PriceStockCheckWindow

            #endregion

            #region ViewJournalEntryClickCommand

            /// <summary>
            /// Command used to open the view journal entry
            /// </summary>
            ViewJournalEntryClickCommand = new GalaSoft.MvvmLight.Command.RelayCommand(ViewJournalEntryClick);

            #endregion

            #region DocumentInfoCommand

            /// <summary>
            /// Command used to open the doc info
            /// </summary>
            DocumentInfoCommand = new GalaSoft.MvvmLight.Command.RelayCommand(DocumentInfo);

            #endregion

            #region RowColChangeCommand

            /// <summary>
            /// Command used to ROW And Column change
            /// </summary>
            RowColChangeCommand = new GalaSoft.MvvmLight.Command.RelayCommand(RowColChange);

            #endregion

            #region PrintCommand

            /// <summary>
            /// Command used to fire PrintOrPreview data
            /// </summary>
            PrintCommand = new GalaSoft.MvvmLight.Command.RelayCommand(PrintData);

            #endregion

            #region PreviewCommand

            /// <summary>
            /// Command used to fire PrintOrPreview data
            /// </summary>
            PreviewCommand = new GalaSoft.MvvmLight.Command.RelayCommand(PreviewData);

            #endregion

            #region RevisionNumberDetailsCommand

            /// <summary>
            /// Command used to open the revision details
            /// </summary>
            RevisionNumberDetailsCommand = new GalaSoft.MvvmLight.Command.RelayCommand(RevisionNumberClick);

            #endregion

            #region EmailCommand

            /// <summary>
            /// Command used to Email
            /// </summary>
            EmailCommand = new GalaSoft.MvvmLight.Command.RelayCommand(EmailFunctionality);

            #endregion

            #region ItemEnquiriesCommand

            /// <summary>
            /// Command used to Item Enquiries
            /// </summary>
            ItemEnquiriesCommand = new GalaSoft.MvvmLight.Command.RelayCommand(ItemEnquiriesClick);

            #endregion

            #region CloseFormCommand

            /// <summary>
            /// Command used to Close the form
            /// </summary>
            CloseFormCommand = new GalaSoft.MvvmLight.Command.RelayCommand(CloseForm);

            #endregion

            #region ViewQuotationCommand

            /// <summary>
            /// Command used to View Quotation
            /// </summary>
            ViewQuotationCommand = new GalaSoft.MvvmLight.Command.RelayCommand(ViewQuotation);

            #endregion

            #region OpenCRMCommand

            /// <summary>
            /// Command used to Open CRM
            /// </summary>
            OpenCRMCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenCRMClick);

            #endregion

            #region SalesCentersCommand

            /// <summary>
            /// Command used to Sales Centers
            /// </summary>
            SalesCentersCommand = new GalaSoft.MvvmLight.Command.RelayCommand(SalesCenters);

            #endregion

            #region OpenProjectAllocationCommand

            /// <summary>
            /// Command used to Open Project Allocation
            /// </summary>
            OpenProjectAllocationCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenProjectAllocation);
            #endregion

            #region CreatePOCommand
            CreatePOCommand = new GalaSoft.MvvmLight.Command.RelayCommand(CreatePO);
            #endregion

            #region OpenOwnerPickerCommand
            OpenOwnerPickerCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenOwnerPicker);
            #endregion
            #region OpenAllocatedReceiptDocumentCommand
            OpenReceiptDocCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenAllocatedReceiptDocument);
            #endregion
            #region CashguardSettingsCommand
            CashguardSettingsCommand = new GalaSoft.MvvmLight.Command.RelayCommand(CashguardSettingsClick);
            #endregion

            // An empty argument makes the method read its values from the CashGuard settings file
            // on the first load.
            InitializeCashGuardFunction(""); // initializing first time while loading the form // here it will get the value from the cashguard settings file.

            // default part numbers
            ItemWeightListEntity weight = new ItemWeightListEntity();
            weight.PartNumber = string.Empty;
            weight.PartDescription = string.Empty;
            weight.Weight = 0M;
            weight.Volumetric = 0M;
            weight.Unit = string.Empty;
            _lstPartNumbers.Add(weight);

            IsEnabledSIPicker = true;
            IsVisibleInternalAssetLabel = false; // in picker itself displaying message, so hiding in form

            // GetDefaultOpetions, LoadTechnicians and SetPaymentDetails are async void. The
            // constructor goes on once each reaches its first await and does not wait for it to
            // finish. Later steps that read _defaultOptions, PaymentList or TechnicianList run in
            // whatever order the awaits complete.
            GetDefaultOpetions();
            LoadTechnicians();
            LoadServiceableItemCodeList();
            // Each form instance gets its own temporary GUID.
            _tempGuid = Guid.NewGuid().ToString();

            // to enable NextDocNumber and other toolbar options initially
            CallParkOnQty();
            // Assigns the next document number on first load, so a new quotation already shows a
            // number.
            GetNextDocNumbersWorkshop(); // so that the doc number gets assigned the first time (for quotations)

            // All entry fields start disabled.
            SetAllFieldsEnableStat(false);

            // When not running as a hybrid application, the session and year-boundary dates are
            // set to fixed values: session date 28 Feb 2017, year began 1 Mar 2016, earliest
            // allowed 25 Feb 2017. The default location and pay-via value are fixed here too, and
            // the picker range is set directly to 28 Jan to 28 Feb 2017.
            if(SystemVariables.IsHybridApplication==false)
            {
                NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate = new System.DateTime(2017, 2, 28);
                NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds = new System.DateTime(2017, 2, 28);
                NorreLio.Palladium.Common.Settings.mSysVariables.dteEarliestAllowed = new System.DateTime(2017, 2, 25);
                NorreLio.Palladium.Common.Settings.mSysVariables.dteMaximumAllowed = new System.DateTime(2017, 2, 28);
                NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan = new System.DateTime(2016, 3, 1);
                PickerStartDate = new System.DateTime(2017, 1, 28);
                PickerEndDate = new System.DateTime(2017, 2, 28);
                DefaultInvLocation = "DEFAULT";
                _salesPayViaReplace = "On Account";
            }
            else
            {
                // The document picker searches from one month before the session date up to the
                // current year end. For example, a session date of 15 Jun gives a start of 15 May.
                PickerStartDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.AddMonths(-1);
                PickerEndDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds; // End of the year search any time allowed
                DefaultInvLocation = HelperClasses.CommonProperties.PL_oCurrentUser.DefaultInvLocation;
                _salesPayViaReplace = NorreLio.Palladium.Common.Settings.mSysVariables.PL_UserSettings.SalesPayVia;
            }

            DocumentDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
            // The required date is the session date plus _defaultOptions.ReqRec days. For example,
            // a session date of 1 Mar with ReqRec 7 gives 8 Mar.
            RequiredDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate.AddDays(_defaultOptions.ReqRec);

            SetAllowEditing(false);
            RetrieveCustomerLocation();
            SetPaymentDetails();
            // Only the invoice-job type shows the payment toolbar here. SetPaymentDetails can
            // later hide it again when InvRec is off, and that may happen after this line because
            // the method is async.
            IsToolPaymentVisible = _transactionType == WSTransactionType.InvoiceJob;
            // Must be set before ClearForm(true), so that clearing for interest or cycling billing
            // skips the required-field handling.
            _isSkipRequiredFields = interestOrCyclingBilling;
            ClearForm(true);
        }

        /// <summary>
        /// Used to set the parking on qty to to  default focused cell
        /// </summary>
        private void CallParkOnQty()
        {
            // Focusing the Number field
            FocusedGridCell(ProcessDocDTEntities.Count - 1, GetDescriptionAttribute(SalesFieldName.Number));
            // For quotes, an Enter key is sent to the grid. For process jobs, the inventory picker
            // opens directly on the Number cell. Other types only get the focus.
            if (ReferenceProcessDocsSales == ProcessingEnum.Quotes)
            {
                // Firing the enter button
                if (EventSendKeys != null)
                    EventSendKeys("{ENTER}");
            }
            else if (ReferenceProcessDocsSales == ProcessingEnum.ProcessJob)
            {
                // firing the inventory picker
                PickInventoryItem(ProcessDocDTEntities.Count - 1, GetDescriptionAttribute(SalesFieldName.Number));
            }
        }

        /// <summary>
        /// Used to get the list of payment detatils
        /// </summary>
        private async void SetPaymentDetails()
        {
            try
            {
                // Tender types are loaded first. Every selection below reads PaymentList.
                var payments = await _commonAccessDB.GetTenderTypes();
                PaymentList = new ObservableCollection<TenderTypesEntity>(payments);

                // the last account tender type is used as the 'on account' payment method
                OnAccount = PaymentList.Where(p => p.IsAccount).LastOrDefault()?.Name ?? OnAccount;

                // assigning the first element to the payment method
                SelectedPayment = PaymentList.FirstOrDefault().Name;

                #region Get Airtime Related Data...

                // The voucher settings are fetched and decrypted only when voucher integration is
                // enabled. Otherwise _airInfo keeps whatever it held before.
                if (!SystemVariables.PL_VoucherIntegrationDisabled)
                {
                    _airInfo = await _commonAccessDB.GetAirInformation();
                    // All five voucher fields are decrypted with the same airtime key. Each stored
                    // value must have been encrypted with that key, or decryption fails and the
                    // catch shows the error.
                    _airInfo.AirURL = EncryptionHelper.DecryptString(_airInfo.AirURL, SystemVariables.PL_EncryptKeyAirtime);
                    _airInfo.AirAccNo = EncryptionHelper.DecryptString(_airInfo.AirAccNo, SystemVariables.PL_EncryptKeyAirtime);
                    _airInfo.AirUsername = EncryptionHelper.DecryptString(_airInfo.AirUsername, SystemVariables.PL_EncryptKeyAirtime);
                    _airInfo.AirPassword = EncryptionHelper.DecryptString(_airInfo.AirPassword, SystemVariables.PL_EncryptKeyAirtime);
                    _airInfo.AirKey = EncryptionHelper.DecryptString(_airInfo.AirKey, SystemVariables.PL_EncryptKeyAirtime);
                }

                #endregion

                // UAT_59_Work Shop System_Process JOB - A
                #region set on account if inventory (labour settings) is disabled
                if (_defaultOptions.InvRec)
                {
                    // This match uses the literal name "On Account", not the OnAccount field set
                    // above, so the two can point to different tender types.
                    var onAccount = PaymentList.Where(p => p.Name == "On Account").FirstOrDefault();
                    // With split-payment or instalment pay-via, the account tender found above is
                    // chosen only if it is in the list; otherwise nothing is selected. Any other
                    // pay-via uses the literal match, or null if it is missing.
                    if (_salesPayViaReplace == SystemVariables.SalesPaySplitPayment || _salesPayViaReplace == SystemVariables.SalesPayInstallmentSales)
                        SelectedPayment = PaymentList.Any(p => p.Name == OnAccount) ? OnAccount : null;
                    else
                        SelectedPayment = onAccount?.Name;
                }
                else
                {
                    // With InvRec off, payment is fixed to the account tender, and both the
                    // payment field and the toolbar are locked out.
                    SelectedPayment = PaymentList.Where(p => p.Name == OnAccount).FirstOrDefault()?.Name; // default selection for payment dropdown
                    IsPaymentEnabled = false;
                    IsToolPaymentVisible = false;
                }
                #endregion
            }
            catch (Exception ce)
            {
                ErrorDialog.ShowDialog(ce, false);
            }
        }

        /// <summary>
        /// method used to clear all the form variables
        /// </summary>
        private async void NewButtonClick()
        {
            try
            {
                // These resets are done before ClearForm, so no overdue state from the previous
                // document carries over.
                ResultForOpenJob = false;
                _isOverDueMessage = true;
                _overDueAmount = 0M;
                // The clear is awaited so the grid rows are rebuilt before Count - 1 is used below
                // as the focus index.
                await ClearForm(false);

                // Drops bin row IDs held from the previous document, so they do not go with the
                // new one.
                if (_listInvBinExtRowid != null)
                {
                    _listInvBinExtRowid.Clear();
                }
                // Focusing the Number field
                FocusedGridCell(ProcessDocDTEntities.Count - 1, GetDescriptionAttribute(SalesFieldName.Number));
                // Unlike the constructor, quotes here open the inventory picker rather than
                // sending Enter.
                if (ReferenceProcessDocsSales == ProcessingEnum.Quotes || ReferenceProcessDocsSales == ProcessingEnum.ProcessJob)
                {
                    // firing the inventory picker
                    PickInventoryItem(ProcessDocDTEntities.Count - 1, GetDescriptionAttribute(SalesFieldName.Number));
                }
                // Reloads serviceable items so the list matches the current data for the new
                // document.
                LoadServiceableItemCodeList();
            }
            catch (Exception)
            {
                // The method is async void, so a rethrown exception is raised on the
                // synchronization context and not returned to any caller.
                throw;
            }
        }

        /// <summary>
        /// to fill in the combo box for technician list
        /// </summary>
        private async void LoadTechnicians()
        {
            try
            {
                var techicians = await _createQuotationDB.GetTechnicians();
                TechnicianList = new List<string>(techicians);

                // "- None -" is placed first and becomes the default. After this insert the count
                // check below is always true.
                TechnicianList.Insert(0, "- None -");
                if (TechnicianList != null && TechnicianList.Count > 0)
                {
                    SelectedTechnician = TechnicianList[0];
                }
            }
            catch (Exception ce)
            {
                ErrorDialog.ShowDialog(ce, false);
            }
        }

        /// <summary>
        /// This method is used for setting the colors based on the document types 
        /// </summary>        
        public void SetForeColor()
        {
            // The match ignores case and surrounding spaces. A null DocumentType throws here. Any
            // unrecognised type shows dark gray.
            switch (DocumentType.ToUpper().Trim())
            {
                case "QUOTE":
                    DocumentTypeForeColor = "Green";
                    break;
                case "PROCESS JOB":
                    DocumentTypeForeColor = "Blue";
                    break;
                case "INVOICE JOB":
                    DocumentTypeForeColor = "Black";
                    break;
                default:
                    DocumentTypeForeColor = "DarkGray";
                    break;
            }
        }

        /// <summary>
        /// Used to set different values (document wise) based on the document types
        /// </summary>
        private void SetDocNumberLabel()
        {
            try
            {
                // Document types follow a fixed pattern. Quotes hide the job, invoiced,
                // used-quantity and technician columns. Process jobs show the job and used
                // quantities, with used quantity read-only. Invoice jobs show the invoiced and
                // used quantities, with used quantity editable and journal access on. Any other
                // value falls back to the quote layout.
                switch (_transactionType)
                {
                    case WSTransactionType.Quote:
                        WindowTitle = SystemVariables.QuotationTitle;
                        DocNumberLabel = SystemVariables.DocNumberForQuote;
                        IsConvertVisible = false;
                        IsVisibleIssueWorkBtn = false;
                        IsVisibleJobQtyCol = false;
                        IsVisibleInvoicedQtyCol = false;
                        IsVisibleUsedQtyCol = false;
                        IsVisibleTechnician = false;
                        IsVisibleSalesPerson = true;
                        IsJournalVisible = false; // hide Show Journal entry
                        LabelOfJobOrActualQty = "Job";
                        DocumentTypeForeColor = "Green";
                        IsVisibleBinColumn = false;
                        IsCentersVisible = false;
                        break;
                    case WSTransactionType.ProcessJob:
                        WindowTitle = SystemVariables.ProcessJobTitle;
                        DocNumberLabel = SystemVariables.DocNumberForProcess;
                        IsConvertVisible = true;
                        IsVisibleIssueWorkBtn = true;
                        IsVisibleJobQtyCol = true;
                        IsVisibleInvoicedQtyCol = false;
                        IsVisibleUsedQtyCol = true;
                        IsAllowEditingUsedQtyCol = false;
                        IsVisibleTechnician = true;
                        IsVisibleSalesPerson = true;
                        IsJournalVisible = false; // hide Show Journal entry
                        LabelOfJobOrActualQty = "Job";
                        DocumentTypeForeColor = "Blue";
                        IsVisibleBinColumn = false;
                        IsCentersVisible = false;
                        break;
                    // The invoice-job case does not set IsCentersVisible, so the field keeps its
                    // previous value, true on a new instance.
                    case WSTransactionType.InvoiceJob:
                        WindowTitle = SystemVariables.InvoiceJobTitle;
                        DocNumberLabel = SystemVariables.DocNumberForInvoice;
                        IsConvertVisible = true;
                        IsVisibleIssueWorkBtn = false;
                        IsVisibleJobQtyCol = false;
                        IsVisibleInvoicedQtyCol = true;
                        IsVisibleUsedQtyCol = true;
                        IsAllowEditingUsedQtyCol = true;
                        IsVisibleTechnician = true;
                        IsVisibleSalesPerson = true;
                        IsJournalVisible = true; // show Show Journal entry
                        LabelOfJobOrActualQty = "Used";
                        DocumentTypeForeColor = "Black";
                        IsVisibleBinColumn = false;
                        break;
                    // The fallback leaves DocumentTypeForeColor unchanged, unlike the three named
                    // cases.
                    default:
                        WindowTitle = SystemVariables.QuotationTitle;
                        DocNumberLabel = SystemVariables.DocNumberForQuote;
                        IsConvertVisible = false;
                        IsVisibleIssueWorkBtn = false;
                        IsVisibleJobQtyCol = false;
                        IsVisibleInvoicedQtyCol = false;
                        IsVisibleUsedQtyCol = false;
                        IsVisibleTechnician = false;
                        IsVisibleSalesPerson = true;
                        IsJournalVisible = false; // hide Show Journal entry
                        LabelOfJobOrActualQty = "Job";
                        IsVisibleBinColumn = false;
                        IsCentersVisible = false;
                        break;
                }
            }
            catch (Exception ce)
            {
                ErrorDialog.ShowDialog(ce, false);
            }
        }

        /// <summary>
        /// Used to set the default notes by calling the api and settings the value to the variables
        /// </summary>
        private async void GetDefaultOpetions()
        {
            try
            {
                // Used to set Default Sales options
                _defaultOptions = await _commonAccessDB.GetDefaultNotes();

                // Copies the centre allocation percentage and the unavailable-stock mode from the
                // default options. Both read the options that were just awaited.
                _isCenterAllocPerc = _defaultOptions.PCAllocPerc;
                // The stored integer is cast straight to the PL_SOUnavailable enum. A value the
                // enum does not define is still accepted as a number.
                SOUnavailableOnHand = (NorreLio.Palladium.Common.Settings.mEntEnums.PL_SOUnavailable)_defaultOptions.SOUnavailable;
            }
            catch (Exception ce)
            {
                ErrorDialog.ShowDialog(ce, false);
            }
        }


        #endregion
    }
}
