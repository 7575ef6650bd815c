/*
 * Holds the form state for a sales document screen and loads a stored revision of a document into
 * it. The constructor reads the current user's permissions, presets session values, creates the
 * data-access objects and binds every command. It then works out the document type from the prefix
 * of the document number and starts InitializeData. For a revision above zero, InitializeData runs
 * LoadTheForm, then LoadData for the header, then LoadGridData for the lines and totals, awaiting
 * each in turn. LoadData sets DocNumber, which LoadGridData reads, and _transactionType picks the
 * module code for the lookups; Load is a separate entry point that prepares a new cash refund.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Threading.Tasks;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesInvoiceViewViewModel : BaseViewModel, IDataErrorInfo
    {
        #region Declarations
         public string CheckContainerTag = "";
        private int _dateStatCalc = 1;
        private List<int> _lstDeleteSOLinesToBeCancelled = new List<int>();
        private DateTime _maxDocumentDate = new DateTime(9998, 12, 31);
        private DateTime _maxRequiredDate = new DateTime(9998, 12, 31);

        /// <summary>
        /// Public fields such as this one and IsFormLoading raise no property-change notification
        /// when they are set, unlike the bound properties the constructor assigns.
        /// </summary>
        public bool IsMustStartNewAfterRecord = true;
        //forms controls readonly/enable/visible section
        private bool _isMenuStrip1Enabled = true;
        private bool _isToolStrip1Enabled = true;
        private bool _isCompanyEnabled = true;
        private bool _isNewEnabled = true;
        private bool _isOpenEnabled = true;
        private bool _isPreviousNumberEnabled = true;
        private bool _isNextNumberEnabled = true;
        private bool _isAttachFileEnabled = true;
        private bool _isOptionalEnabled = true;
        private bool _isViewPriceEnabled = true;
        private bool _isMenuFileRecordEnabled = true;
        private bool _isAdjustEnabled = true;
        private bool _isAdjustVisible = true;
        private bool _isCreditEnabled = true;
        private bool _isCreditVisible = true;
        private bool _isEditCreditVisible = true;
        private bool _isConvertEnabled = true;
        private bool _isConvertVisible = true;
        private bool _isConvertDAVisible = true;
        private bool _isSaveEnabled = true;
        private bool _isRecallEnabled = true;
        private bool _isRecallBulkEnabled = true;
        private bool _isCentersVisible = true;
        private bool _isProjectEnabled = true;
        private bool _isRemoveEnabled = true;
        private bool _isUpsellItemEnabled = true;
        private bool _isRecordEnabled = true;
        private bool _isPreviewEnabled = true;
        private bool _isDeliveryNoteEnabled = true;
        private bool _isVoucherCodesEnabled = true;
        private bool _isVoucherCodeVisible = true;
        private bool _isVoucherPrintEnabled = true;
        private bool _isVoucherReprintEnabled = true;
        private bool _isJournalVisible = true;
        private bool _isChangeCustomerEnabled = true;
        private bool _isChangeCustomerVisible = true;
        private bool _isContainerEnabled = true;
        private bool _isToolPaymentVisible = true;
        private bool _isToolPaymentEnabled = true;
        private bool _isPaymentEnabled = true;
        private bool _isPaymentVisible = true;
        private bool _isChangeDocInfoVisible = true;
        private bool _isChangeDocToolStripSeparatorVisible = true;
        private bool _isEditMenuSeparatorVisible = true;
        private bool _isChangeDocInfoEnabled = true;
        private bool _isChangeEnabled = true;
        private bool _isCustomerSearchEnabled = true;
        private bool _isAvailableCreditEnabled = true;
        private bool _isBookmarkChkVisible = true;
        private bool _isBookmarkEnabled = true;
        private bool _isDocDateEnabled = true;
        private bool _isReqDateEnabled = true;
        /// <summary>
        /// Built once per instance from the configured customer term, e.g. a term of "Client" gives
        /// the caption "Change Client".
        /// </summary>
        private string _changeCustomer = string.Concat("Change ", Palladium.Common.Shared.SystemVariables.PL_NameCustomer);
        private string _requiredDate = "Required";
        private bool _isDocumentFormVisible = true;
        private bool _isDocumentFormComboBoxVisible = true;
        private bool _isDocumentFormChkVisible = true;
        private bool _isDocumentFormEnabled = true;
        private bool _isDocumentFormChkEnabled = true;
        private bool _isRepairVisible = true;
        private bool _isRepairEnabled = true;
        private bool _isFieldEnabled = true;
        private bool _isFieldDateEnabled = true;
        private bool _isVATNoVisible = true;
        private bool _isVATNoTextVisible = true;
        private bool _isDepartmentVisible = true;
        private bool _isDepartmentEnabled = true;
        private bool _isTermsEnabled = true;
        private bool _isExchangeEnabled = true;
        private bool _isExchangeSpinEditEnabled = true;
        private bool _isExchangeBtnEnabled = true;
        private bool _isCreditNoteEnabled = true;
        private bool _isStatusTypeEnabled = true;
        private bool _isSalesPersonEnabled = true;
        private bool _isMarginTotalVisible = true;
        private bool _isWeightBtnEnabled = true;
        private bool _isWeightEnabled = true;
        private bool _isDeliveryMethodVisible = true;
        /// <summary>
        /// Unlike its neighbours this flag means read-only, so its true start value locks the
        /// delivery cost field until other code clears it.
        /// </summary>
        private bool _isDeliveryCostReadOnly = true;
        private bool _isVolumetricEnabled = true;
        private bool _isDiscountPercEnabled = true;
        private bool _isDiscountVATEnabled = true;
        private bool _isHistoryDropDownEnabled = true;
        private bool _isHistorySeparatorVisible = true;
        private bool _isPayWarningVisible = true;
        private bool _isApplyToCNEnable = true;
        private bool _isEditChangeReferenceNotesEnabled = true;
        private bool _isEditChangeReferenceNotesVisible = true;
        private bool _isFileEditChangeCustEnabled = true;
        private bool _isFileConvertMenuShow = true;
        
        private bool _isAllowEditingGridCol = true; 
        private bool _isVisibleGridColTaxCode = true;
        private bool _isVisibleGridColTax = true;
        
        private bool _isOverDueMessage = true;
        private bool _isApplyToAllLines = true;
        private bool _isSalesReserveEnabled = true;
        private bool _isSalesUseReserveEnabled = true;
        public bool IsFormLoading = true;
        private string _customerDefaultTenderType = "Cash";
        /// <summary>
        /// Public text with the same value that the constructor presets as the pay-via replacement
        /// outside the hybrid application.
        /// </summary>
        public string OnAccount = "On Account";

        ///Fields Section
        private ObservableCollection<string> _fieldNameList = new ObservableCollection<string>() { };
        /// <summary>
        /// A fixed array of fourteen strings seen through IList, so only the indexer can change it,
        /// and Add or Remove throw NotSupportedException. Fourteen is the same count as
        /// OptionalField0 to OptionalField13, which LoadGridData fills.
        /// </summary>
        private IList<string> _selectedFieldDataList = new string[14];
        /// <summary>
        /// Twelve slots, each null until a list is assigned to it, so readers must not assume a
        /// slot holds a collection.
        /// </summary>
        private ObservableCollection<string>[] _fieldDataList = new ObservableCollection<string>[12];

        ///ItemWeight
       private List<ItemWeightListEntity> _lstPartNumbers = new List<ItemWeightListEntity>();
        #region Authorisation Tracking
        private List<AuthorizeTrackingEntity> _authorizeTrackingList = new List<AuthorizeTrackingEntity>() { };
        #endregion
        private List<SerialNumberAdjustEntity> _serialNumberAdjusts = new List<SerialNumberAdjustEntity>() { };

        private List<JournalIdEntity> _journalId = new List<JournalIdEntity>() { };
        /// <summary>
        /// The payment plan deposit view model is built eagerly with every instance, with false
        /// passed to its constructor.
        /// </summary>
        private PaymentPlanDepositViewModel _paymentPlanDepositViewModel = new PaymentPlanDepositViewModel(false);
        private bool _isVisibleToolStrip1 = true;
        private bool _isVisibleMenuStrip1 = true;
        private bool _isDeliveryMethodLabelVisible = true;
        private string _delMethodForMulSOSQDoc = string.Empty;
        private string _termLoadDA = string.Empty;
        private string _delMethodLoadDA = string.Empty;
        private int _provider = -1;
        public string fromSalesSearch = string.Empty;
        #endregion
        #region Methods

        /// <summary>
        ///     Initializes a new instance of the SalesInvoiceViewViewModel class.
        /// </summary>
        public SalesInvoiceViewViewModel(ARSalesType salesType, bool autoSO = false, bool interestOrCyclingBilling = false,
            bool isCreditRequestFromReceipt = false, string customerName = "",
            string DocNumber1 = "", int revisionNumber = 0, string transactionType = "", string customerNumber = "",
            bool isRequestVAT = false , bool isDelMethodEnable = false)
        {
            // The current user's permission settings are read into the form's own properties at
            // construction, before anything else runs.
            CurrentUserIsAdmin = Palladium.ViewModels.HelperClasses.CommonProperties.PL_oCurrentUser.IsAdmin;
            IsInvCanChangeSellingPrice = Palladium.ViewModels.HelperClasses.CommonProperties.PL_oCurrentUser.InvCanChangeSellingPrice;
            IsARBlockDescriptions = Palladium.ViewModels.HelperClasses.CommonProperties.PL_oCurrentUser.ARBlockDescriptions;
            IsARBlockUnits = Palladium.ViewModels.HelperClasses.CommonProperties.PL_oCurrentUser.ARBlockUnits;
            IsARBlockDiscounts = Palladium.ViewModels.HelperClasses.CommonProperties.PL_oCurrentUser.ARBlockDiscounts;
            IsARBlockTax = Palladium.ViewModels.HelperClasses.CommonProperties.PL_oCurrentUser.ARBlockTax;
            IsARSalesPersonChangeApproval = Palladium.ViewModels.HelperClasses.CommonProperties.PL_oCurrentUser.ARSalesPersonChangeApproval;
            // In Sales order form, default is set at the beginning
            // in Invoices, 1 line is set
            ItemWeightListEntity lstparts = new ItemWeightListEntity();

            // The placeholder weight row is given an empty part number, description and unit and
            // zero weight and volumetric weight, so the weight list starts with exactly one blank
            // row.
            lstparts.PartNumber = string.Empty;
            lstparts.PartDescription = string.Empty;
            lstparts.Weight = 0;
            lstparts.Volumetric = 0;
            lstparts.Unit = string.Empty;
            _lstPartNumbers.Add(lstparts);

            _defaultOptions = new CoOptEntity();
            // The interest or cycle billing flag becomes the flag for skipping required fields.
            // The receipt flag and customer name are kept for Load, which uses that name as the
            // customer of a new cash refund.
            _isSkipRequiredFields = interestOrCyclingBilling;
            _isCreditRequestFromReceipt = isCreditRequestFromReceipt;
            _customerNameFromReceipt = customerName;

            IsInsertRowAboveVisible = true;
            IsVATNoEnabled = false;
            // The user's default location is set first and is then replaced outside the hybrid
            // application by the preset in the branch below.
            DefaultInvLocation = Palladium.ViewModels.HelperClasses.CommonProperties.PL_oCurrentUser.DefaultInvLocation;
            // Outside the hybrid application the session is preset with fixed dates, a fixed
            // location and a fixed pay-via value. Inside it, the document date and pay-via come
            // from the current session settings.
            if (!Palladium.Common.Shared.SystemVariables.IsHybridApplication)
            {
                DefaultInvLocation = "DEFAULT";
                NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString = "Application Name=Palladium;Database=paldbSampleEnterprise;Server=devhost.example\\SQLSERVER2016;User ID=sa;Password=<password>;Connection Timeout=90";
                NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate = new DateTime(2017, 02, 28);
                NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds = new DateTime(2017, 02, 28);
                NorreLio.Palladium.Common.Settings.mSysVariables.dteEarliestAllowed = new DateTime(2017, 02, 25);
                NorreLio.Palladium.Common.Settings.mSysVariables.dteMaximumAllowed = new DateTime(2017, 02, 28);
                NorreLio.Palladium.Common.Settings.mSysVariables.blnInvAdjDisallowed = false;
                _salesPayViaReplace = "On Account";
                _documentDate = new DateTime(2017, 02, 28);
            }
            else
            {
                // Inside the hybrid application the document starts on the session date, and the
                // pay-via value comes from the user's sales settings.
                _documentDate = mSysVariables.dteSessionDate;
                _salesPayViaReplace = mSysVariables.PL_UserSettings.SalesPayVia;
            }
            IsInvBrower = Palladium.ViewModels.HelperClasses.CommonProperties.PL_oCurrentUser.InvBrowser;
            _isBPToolsModes = Palladium.Common.Shared.SystemVariables.IsBPToolsModes;
            // Each instance creates its own data-access objects, collections and child view models
            // before any command or load can use them.
            _salesDB = new SalesDB();
            _commonAccessDB = new CommonAccessDB();
            _salesPricePickerDB = new SalesPricePickerDB();
            _inventoryPickerDB = new InventoryPickerDB();
            _formDocSets = new FormDocSets();
            DocumentFormList = new List<string>();
            _deliveryCostList = new List<DeliveryCostsEntity>();
            _salesEntities = new ObservableCollection<SalesEntity>();
            SerialNumbersEntities = new ObservableCollection<SerialNumberEntity>();
            _contractPrice = new ContractPricing();
            CustomerExemptions = new clTaxExemptions();
            _inventoryItemContainerViewModel = new InventoryItemContainerViewModel();
            _inventoryUpsellViewModel = new InventoryUpsellViewModel();
            _deliveryCostViewModel = new DeliveryCostsViewModel();
            SalesPersonListGridCol = new List<string>();
            FileCount = 0;
            // Each command wraps one handler and has no can-execute check, so an MvvmLight command
            // built this way always reports that it can execute.
            RowColChangeCommand = new GalaSoft.MvvmLight.Command.RelayCommand(RowColChange);
            OpenCustomerPickerCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenCustomerPicker);
            NewAddFormCommand = new GalaSoft.MvvmLight.Command.RelayCommand(NewSales);
            OpenFormCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenSales);
            OpenEditFormCommand = new GalaSoft.MvvmLight.Command.RelayCommand(AdjustDocumentClick);
            OpenDocumentCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenDocument);
            PickInventoryItemCommand = new GalaSoft.MvvmLight.Command.RelayCommand(PickInventory);
            FileRecordCommand = new GalaSoft.MvvmLight.Command.RelayCommand(FileRecordClick);
            CellValueChangedCommand = new GalaSoft.MvvmLight.Command.RelayCommand(CellValueChanged);
            OpenAccountBalanceCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenAccountBalance);
            OpenOrdersCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenOrders);
            OpenQuotesCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenQuotes);
            OpenAvailableCreditCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenAvailableCredit);
            PrintCommand = new GalaSoft.MvvmLight.Command.RelayCommand(PrintData);
            PreviewCommand = new GalaSoft.MvvmLight.Command.RelayCommand(PreviewData);
            EmailCommand = new GalaSoft.MvvmLight.Command.RelayCommand(Email);
            BuyoutCostCommand = new GalaSoft.MvvmLight.Command.RelayCommand(BuyoutCost);
            DeliveryCostCommand = new GalaSoft.MvvmLight.Command.RelayCommand(CalculateDeliveryCost);
            DocumentInfoCommand = new GalaSoft.MvvmLight.Command.RelayCommand(DocumentInfo);
            OpenProjectAllocationCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenProjectAllocation);
            OpenInventoryUpsellCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenInventoryUpsell);
            SalesCentersCommand = new GalaSoft.MvvmLight.Command.RelayCommand(SalesCenters);
            PreviousCustomerCommand = new GalaSoft.MvvmLight.Command.RelayCommand(NavigatePreviousCustomer);
            NextCustomerCommand = new GalaSoft.MvvmLight.Command.RelayCommand(NavigateNextCustomer);
            PreviousDocNumberCommand = new GalaSoft.MvvmLight.Command.RelayCommand(NavigatePreviousDocNumber);
            NextDocNumberCommand = new GalaSoft.MvvmLight.Command.RelayCommand(NavigateNextDocNumber);
            LineDocumentCommand = new GalaSoft.MvvmLight.Command.RelayCommand(LineDocumentClick);
            RecallCommand = new GalaSoft.MvvmLight.Command.RelayCommand(RecallButtonClick);
            SalesReserveMenuClickCommand = new GalaSoft.MvvmLight.Command.RelayCommand(SalesReserveMenuClick);
            SalesReserveUseMenuClickCommand = new GalaSoft.MvvmLight.Command.RelayCommand(SalesReserveUseMenuClick);
            RemoveFileDocumentClickCommand = new GalaSoft.MvvmLight.Command.RelayCommand(RemoveFileDocumentClick);
            OpenItemWeightCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenItemWeight);
            ConvertDocumentClickCommand = new GalaSoft.MvvmLight.Command.RelayCommand(ConvertDocumentClick);
            RecallBulkClickCommand = new GalaSoft.MvvmLight.Command.RelayCommand(RecallBulkClick);
            DocumentConvertingInViewClickCommand = new GalaSoft.MvvmLight.Command.RelayCommand(DocumentConvertingInViewClick);
            OpenCreditFormCommand = new RelayCommand(LoadInvForCredit);
            // Unlike the others this command is typed on bool, so the view has to pass a bool
            // parameter, which reaches CheckContainers.
            CheckContainersCommand = new RelayCommand<bool>(CheckContainers);
            SalesHistoryCommand = new GalaSoft.MvvmLight.Command.RelayCommand(SalesHistory);
            SalesOrderHistoryCommand = new GalaSoft.MvvmLight.Command.RelayCommand(SalesOrderHistory);
            SalesQuoteHistoryCommand = new GalaSoft.MvvmLight.Command.RelayCommand(SalesQuoteHistory);
            BookmarksCommand = new GalaSoft.MvvmLight.Command.RelayCommand(HistoryBookMarks);
            ApplyToCreditNoteCommand = new GalaSoft.MvvmLight.Command.RelayCommand(ApplyToCreditNote);
            SaveSalesCommand = new GalaSoft.MvvmLight.Command.RelayCommand(SaveSalesClick);
            ReceiptAccountChangeButtonClickCommand = new GalaSoft.MvvmLight.Command.RelayCommand(ReceiptAccountChangeButtonClick);
            SplitPaymentButtonClickCommand = new GalaSoft.MvvmLight.Command.RelayCommand(SplitPaymentButtonClick);
            ConvertDeliveryAdviceClickCommand = new GalaSoft.MvvmLight.Command.RelayCommand(ConvertDeliveryAdviceClick);
            OpenPriceStockCheckCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenPriceStockCheck);
            OpenViewImagesCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenViewImages);
            OpenUserFormCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenUserForm);
            OpenFileBrowserCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenFileBrowser);
            ChangeCustomerCommand = new GalaSoft.MvvmLight.Command.RelayCommand(ChangeCustomerClick);
            DeleteLineCommand = new GalaSoft.MvvmLight.Command.RelayCommand(DeleteRowToolStripMenuItemClick);
            NewLineAddCommand = new GalaSoft.MvvmLight.Command.RelayCommand(InsertRowAboveToolStripMenuItem);
            LocationCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenGoogleMap);
            FormSetupCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenFormsSetup);
            OpenItemImportCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenItemImport);
            RevisionNumberDetailsCommand = new GalaSoft.MvvmLight.Command.RelayCommand(RevisionNumberDetailsClick);
            ExchangeRateCommand = new GalaSoft.MvvmLight.Command.RelayCommand(ExchangeRateClick);
            OpenImportFormCommand = new GalaSoft.MvvmLight.Command.RelayCommand(OpenImportForm);
            CloseFormCommand = new GalaSoft.MvvmLight.Command.RelayCommand(CloseForm);
            // A stored revision is identified by DocNumber1 and revisionNumber, and both are
            // copied into the bound properties before the document type is worked out from the
            // number.
            if (DocNumber1 != null || revisionNumber <= 0)
            {
                // When DocNumber1 is null, this block still runs if revisionNumber is 0 or less.
                // DocNumber then becomes null, the switch below sees null and takes the default
                // branch, and salesType stands.
                DocNumber = DocNumber1;
                // The revision is held as text, e.g. 2 becomes "2" and 0 becomes "0".
                SelectedRevisionNumber = revisionNumber.ToString();
                // The customer name passed in is only a start value. LoadData replaces it with the
                // header's name when a revision loads.
                CustName = customerName;
                _transactionType = salesType;
                // The text before the first '-' overrides salesType, e.g. "CN-00012" gives
                // CreditNote. Text with no dash is compared whole, and an unlisted prefix keeps
                // the salesType passed in. DeliveryAdvice has no prefix here, so it only comes
                // from salesType.
                switch (DocNumber1?.Split('-')[0])
                {
                    case "CN":
                        _transactionType = ARSalesType.CreditNote;
                        break;
                    case "IN":
                        _transactionType = ARSalesType.Invoice;
                        break;
                    case "SO":
                        _transactionType = ARSalesType.SalesOrder;
                        break;
                    case "LB":
                        _transactionType = ARSalesType.Layby;
                        break;
                    case "QU":
                        _transactionType = ARSalesType.Quotation;
                        break;
                    case "CR":
                        _transactionType = ARSalesType.CashRefund;
                        break;
                    default:
                        break;
                }
            }
            // Both VAT number visibility flags follow isRequestVAT. IsVATNoEnabled was set false
            // earlier and is not changed here.
            IsVATNoVisible = isRequestVAT;
            IsVATNoTextVisible = isRequestVAT;
            // Only credit notes and cash refunds carry a credit note reason, so the reason field
            // is shown for those two types alone.
            if (_transactionType == ARSalesType.CreditNote || _transactionType == ARSalesType.CashRefund)
            {
                IsCreditNoteReasonVisible = true;
            }
            else
            {
                IsCreditNoteReasonVisible = false;
            }
            // Delivery method visibility comes straight from isDelMethodEnable, whose default is
            // false, so callers that omit it get the field hidden.
            IsDeliveryMethodVisible = isDelMethodEnable;
            DeliveryLocationList = new ObservableCollection<CustomerLocEntity>();
            // The default delivery location placeholder is always the first entry, ahead of any
            // customer locations.
            DeliveryLocationList.Add(new CustomerLocEntity
            {
                LocationName = " << Default >> "
            });
            // InitializeData runs last, so every command and collection above already exists. It
            // is handed DocNumber1, but its guard reads the DocNumber property set above.
            InitializeData(autoSO, DocNumber1, revisionNumber);
        }

        /// <summary>
        /// This is async void, so the constructor returns before loading ends and the caller cannot
        /// await it. Any exception is shown in a dialog here instead of being thrown. The order
        /// matters: the form is set up first, then the header, then the grid, and each step awaits
        /// the one before.
        /// </summary>
        private async void InitializeData(bool autoSO, string docNo = "", int revisionNo = 0)
        {
            try
            {
                // Revision 0 or less loads nothing, and the form stays at its constructor
                // defaults.
                if (DocNumber != null && revisionNo > 0)
                {
                    // LoadTheForm gets the real revision number here, while Load passes 0.
                    await LoadTheForm(revisionNo);
                    await LoadData(docNo, revisionNo);
                    await LoadGridData(docNo, revisionNo);
                }
            }
            catch (Exception ex)
            {
                // A failure from any of the three loads lands here, including errors that
                // LoadGridData rethrows. The form keeps whatever state the failed step left
                // behind.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Invoke PickInventoryItem(SelectedRowIndex, FieldName, SelectedSalesItem.Number) function
        /// </summary>
        public async void PickInventory()
        {
            // The view is asked to report the focused cell first, so SelectedRowIndex and
            // FieldName are current before the picker opens.
            if (EventGetIndexOfCell != null)
            {
                EventGetIndexOfCell();
            }

            // The picker gets the row index and column name just reported, plus the item number of
            // the selected line.
            PickInventoryItem(SelectedRowIndex, FieldName, SelectedSalesItem.Number);
        }

        /// <summary>
        ///     Loads the data.
        /// </summary>
        public async Task Load()
        {
            // The form is set up for every type, but only a cash refund goes on to prepare a new
            // document here.
            await LoadTheForm(0);
            if (_transactionType == ARSalesType.CashRefund)
            {
                try
                {
                    // If clearing the form reports false, loading stops and the customer is not
                    // set.
                    if (!await ClearForm(false, true))
                    {
                        return;
                    }
                 

                    // A cash refund opened from a receipt takes its customer from the name given
                    // to the constructor.
                    CustName = _customerNameFromReceipt;

                    // SetCustomer is passed false for both flags. Any exception it throws goes to
                    // the catch below, which clears the form.
                    await SetCustomer(false, false);

                    IsStatusTypeEnabled = true;
                    IsShipDescriptionReadOnly = false;
                    // A fresh collection replaces any lines left from an earlier document before
                    // the blank line is added, so the grid ends with exactly one row.
                    SalesEntities = new ObservableCollection<SalesEntity>();
                    // One empty line is added so the grid has a row ready for the first item.
                    SalesEntities.Add(new SalesEntity());
                    // Grid editing and row deletion are both switched on for the new refund.
                    SetAllowEditing(true);
                    _isAllowDeleting = true;
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex, false);
                    // After the error dialog the form is cleared again, this time with true as the
                    // first argument. The return then skips the focusing and key steps below,
                    // while the finally block still runs.
                    await ClearForm(true, true);
                    return;
                }
                finally
                {
                    // This runs on success, on failure and on the early return. The convert flag
                    // is always reset here, and the customer description is fetched only when a
                    // customer is set and no delivery advice conversion was launched.
                    if (!IsLaunchConvertDeliveryAdvice && !string.IsNullOrEmpty(CustName))
                    {
                        GetCustomerDescription();
                    }
                    IsLaunchConvertDeliveryAdvice = false;
                }

                // New Row set
                FocusedGridCell(SalesEntities.Count - 1, SalesFieldName.Number.GetDescriptionAttribute());
                // In pricing mode an Enter key press is sent through EventSendKeys, but only if
                // the view has hooked that event.
                if (ReferenceProcessDocsSales == ProcessingEnum.Pricing)
                {
                    if (EventSendKeys != null)
                    {
                        EventSendKeys("{ENTER}");
                    }
                }
                else if (ReferenceProcessDocsSales == ProcessingEnum.AllocateIssue)
                {
                    // In allocate-and-issue mode the inventory picker opens at once for the blank
                    // row, with an empty item number.
                    PickInventoryItem(SalesEntities.Count - 1, SalesFieldName.Number.GetDescriptionAttribute(), "");                                
                }              
            }
        }

        /// <summary>
        ///     Loads the data.
        /// </summary>
        public async Task LoadData(string docNumber = "", int revisionNumber = 0)
        {
            // A module of -1 is passed, so the header is looked up for any document type.
            IEnumerable<OrderDocDAEntity> revInvoices = await _commonAccessDB.GetInvoiceDocREV(docNumber, -1, revisionNumber);

            // Every returned header row is kept in AllInvRevData. An empty result leaves all the
            // header fields as they were.
            AllInvRevData = new ObservableCollection<OrderDocDAEntity>(revInvoices);

            if (AllInvRevData != null && AllInvRevData.Count > 0)
            {
                OrderDocDAEntity allInvRevData = new OrderDocDAEntity();
                // Only the first returned row is used for the header.
                allInvRevData = (from j in AllInvRevData select j).FirstOrDefault();

                if (allInvRevData != null)
                {
                    // DocNumber is set here, and LoadGridData later reads that property, not its
                    // own parameter, to fetch the lines.
                    DocNumber = Convert.ToString(docNumber);
                    SelectedRevisionNumber = Convert.ToString(revisionNumber);

                    // The header supplies the dates, the customer name, the sold-to and ship-to
                    // text, the weights and the delivery cost. The lines and totals come later
                    // from LoadGridData.
                    DocumentDate = allInvRevData.JournalDate;
                    RequiredDatePicker = allInvRevData.Required;
                    CustName = allInvRevData.CustName;
                    CustDesc = allInvRevData.SoldTo;
                    ShipDescription = allInvRevData.ShipTo;
                    Weight = allInvRevData.TotalWeight;
                    Volumetric = allInvRevData.TotalVolWeight;
                    DeliveryCost = allInvRevData.DeliveryCost;
                }
            }
        }

        /// <summary>
        ///     Load Grid data.
        /// </summary>
        public async Task LoadGridData(string docNumber = "", int revisionNumber = 0)
        {
            try
            {
                // The code stays 0 only when the type matches none of the branches below, and in
                // that case nothing is loaded.
                int intModule = 0;

                // Module codes used for lookups are Invoice 1, CreditNote 7, SalesOrder 2, Layby
                // 13, Quotation 3, CashRefund 8 and DeliveryAdvice 12. Only invoices and credit
                // notes are read inline; the other types go through LoadDocument.
                if (_transactionType == ARSalesType.Invoice || _transactionType == ARSalesType.CreditNote)
                {
                    // Inv - 1, CN - 7
                    if(_transactionType == ARSalesType.Invoice)
                    {
                        intModule = 1;
                    }
                    else
                    {
                        intModule = 7;
                    }

                    // The header-level sales fields use the docNumber parameter, while the lines
                    // below use the DocNumber property.
                    IEnumerable<InvoiceDocREVEntity> revInvoices = await _commonAccessDB.GetInvoiceDocREVSales(docNumber, intModule, revisionNumber);
                    ObservableCollection<InvoiceDocREVEntity> AllInvRevDataSales = new ObservableCollection<InvoiceDocREVEntity>(revInvoices);

                    // The department list is rebuilt from the database on each invoice or credit
                    // note load, before the header's department is matched against it.
                    IEnumerable<string> list = await _salesDB.GetDepartmentDescription();
                    DepartmentList = new List<string>(list);
                    // "- None -" sits at index 0, which is why the department loop below starts at
                    // 1.
                    DepartmentList.Insert(0, "- None -");

                    // With no header row this whole block is skipped, so neither lines nor totals
                    // load, although the department list above has already been rebuilt.
                    if (AllInvRevDataSales != null && AllInvRevDataSales.Count > 0)
                    {
                        InvoiceDocREVEntity allInvRevDataSales = new InvoiceDocREVEntity();
                        allInvRevDataSales = (from j in AllInvRevDataSales select j).FirstOrDefault();

                        if (allInvRevDataSales != null)
                        {
                            bool isForeign = allInvRevDataSales.IsForeign;
                            Reference = allInvRevDataSales.Reference;
                            // The stored fields are numbered from 1 and the optional fields from
                            // 0, so Field1 goes to OptionalField0 and Field12 to OptionalField11.
                            // The last two fields become dates.
                            OptionalField0 = allInvRevDataSales.Field1;
                            OptionalField1 = allInvRevDataSales.Field2;
                            OptionalField2 = allInvRevDataSales.Field3;
                            OptionalField3 = allInvRevDataSales.Field4;
                            OptionalField4 = allInvRevDataSales.Field5;
                            OptionalField5 = allInvRevDataSales.Field6;
                            OptionalField6 = allInvRevDataSales.Field7;
                            OptionalField7 = allInvRevDataSales.Field8;
                            OptionalField8 = allInvRevDataSales.Field9;
                            OptionalField9 = allInvRevDataSales.Field10;
                            OptionalField10 = allInvRevDataSales.Field11;
                            OptionalField11 = allInvRevDataSales.Field12;
                            // A null value converts to DateTime.MinValue instead of throwing.
                            OptionalField12 = Convert.ToDateTime(allInvRevDataSales.Field13);
                            OptionalField13 = Convert.ToDateTime(allInvRevDataSales.Field14);
                            AdditionalInfo = allInvRevDataSales.AddInfo;
                            // The exchange rate, terms, VAT number, reason code, status, sales
                            // person, delivery method and discount percent are taken as stored,
                            // with no rounding.
                            ExchangeValue = allInvRevDataSales.Exchange;
                            SelectedTerms = allInvRevDataSales.Term;
                            VATNoText = allInvRevDataSales.VATNo;
                            SelectedCreditNote = allInvRevDataSales.CNReasonCode;
                            SelectedStatusType = allInvRevDataSales.StatusTypeCode;
                            SelectedSalesPerson = allInvRevDataSales.SalesName;
                            AdditionalInfo = allInvRevDataSales.AddInfo;
                            SelectedDeliveryMethod = allInvRevDataSales.DelMethodCode;
                            DiscountPercent = allInvRevDataSales.DiscPerc;

                            // Foreign documents show the foreign-currency amounts (the F fields)
                            // and local documents show the local ones. Both are rounded to 2
                            // places with the default to-even rounding, e.g. 12.345 becomes 12.34
                            // and 12.355 becomes 12.36.
                            if (!isForeign)
                            {
                                Discount = Math.Round(allInvRevDataSales.DiscAmt, 2);
                                SubTotal = Math.Round(allInvRevDataSales.SubTotal, 2);
                                VAT = Math.Round(allInvRevDataSales.VAT, 2);
                                Total = Math.Round(allInvRevDataSales.Total, 2);
                            }
                            else
                            {
                                Discount = Math.Round(allInvRevDataSales.DiscAmtF, 2);
                                SubTotal = Math.Round(allInvRevDataSales.SubTotalF, 2);
                                VAT = Math.Round(allInvRevDataSales.VATF, 2);
                                Total = Math.Round(allInvRevDataSales.TotalF, 2);
                            }

                            // When the header has no department, SelectedDepartment is left
                            // untouched.
                            if (allInvRevDataSales.Dept.HasValue)
                            {
                                // Every entry after the placeholder must start with a four-digit
                                // department number, e.g. "0042 Sales" gives 42. There is no
                                // break, so if several entries match, the last one is selected. A
                                // shorter or non-numeric prefix makes ToInt32 throw, which ends
                                // the whole grid load.
                                for (int i = 1; i < DepartmentList.Count; i++)
                                {
                                    int dept = System.Convert.ToInt32(DepartmentList[i].Substring(0, 4));
                                    if (dept == allInvRevDataSales.Dept)
                                    {
                                        SelectedDepartment = DepartmentList[i].ToString();
                                    }
                                }
                            }
                        }

                        // A running total of the rounded line quantities, which ends up as text in
                        // TotalQty.
                        decimal TotQty = 0;
                        // The lines are fetched with the same module code as the header, so an
                        // invoice number never picks up credit note lines.
                        IEnumerable<SalesEntity> DTQKS = await _commonAccessDB.GetInvoiceDocREVDTSales(DocNumber, intModule, revisionNumber);
                        // The fetched lines replace the whole collection, so no line from an
                        // earlier load remains.
                        SalesEntities = new ObservableCollection<SalesEntity>(DTQKS);

                        int decimalQty = 2;
                        // The rounding loop and the TotalQty update run only when at least one
                        // line came back.
                        if (SalesEntities != null && SalesEntities.Count > 0)
                        {

                            for (int i = 0; i < SalesEntities.Count; i++)
                            {
                                // Each line is rounded to its own item's number of decimal places,
                                // e.g. 2.5 at 0 places becomes 2. When no lines come back, the
                                // default of 2 is never used.
                                decimalQty = await SetDecimal(SalesEntities[i].Number);
                                SalesEntities[i].Qty = Math.Round(SalesEntities[i].Qty, decimalQty);
                                try
                                {
                                    // If deserialising fails, TaxObject is left unset, but the
                                    // line is still counted in the totals and margin.
                                    SalesEntities[i].TaxObject = modTxFunctions.TaxObjectDeserialize(SalesEntities[i].TaxObjectByte); //Empty array in input
                                }
                                catch (System.Runtime.Serialization.SerializationException)
                                {
                                    //Blank line in ARDocDTs
                                }
                                catch (Exception)
                                {
                                }
                                // The total quantity adds up the rounded quantities, so it matches
                                // what the grid shows.
                                TotQty += SalesEntities[i].Qty;                                
                                // The margin helper is given the line's index. It runs after that
                                // line's quantity has been rounded and its tax object has been
                                // tried, so it sees those values.
                                SalesEntities[i].MarginPercentage = GetLineMarginPercentage(i);                               
                            }
                            // When there are no lines, TotalQty keeps its earlier value.
                            TotalQty = TotQty.ToString();
                        }

                        // Margin totals are recalculated after all line margins are set, even when
                        // the document has no lines.
                        CalcMarginTotals();
                    }
                }
                else if (_transactionType == ARSalesType.SalesOrder)
                {
                    
                    // Sales orders and the types below pass their module code to LoadDocument,
                    // which is called without await. They skip the department list, totals and
                    // margin work done in the invoice branch.
                    intModule = 2;

                    LoadDocument(docNumber, intModule, revisionNumber);
                }
                else if (_transactionType == ARSalesType.Layby)
                {
                    intModule = 13;
                    LoadDocument(docNumber, intModule, revisionNumber);
                }
                else if (_transactionType == ARSalesType.Quotation)
                {
                    intModule = 3;
                    LoadDocument(docNumber, intModule, revisionNumber);
                }
                else if (_transactionType == ARSalesType.CashRefund)
                {
                    intModule = 8;
                    LoadDocument(docNumber, intModule, revisionNumber);
                }
                else if (_transactionType == ARSalesType.DeliveryAdvice)
                {
                    intModule = 12;
                    LoadDocument(docNumber, intModule, revisionNumber);
                }
            }
            catch
            {
                // The exception is rethrown unchanged with its stack trace. When the load came
                // through InitializeData, its catch shows the error dialog.
                throw;
            }
        }
        #endregion
    }
}
