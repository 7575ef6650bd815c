/*
 * Sets up a sales document screen. The constructor copies the current user's permission flags and
 * picks the transaction type. It then sets the default location, dates and pay-via, creates the
 * repository and helper objects, and binds each toolbar and grid command to a handler method of
 * the class. At the end of its command setup it starts InitializeData, which can load the form
 * and, for invoices, checks the ERP sync time. A caller awaits Load to fill the form; for a sales
 * return raised from a receipt, Load also clears the form, applies the passed customer, adds one
 * blank line and focuses the grid. The remaining declarations are backing fields with their
 * starting values; the large group of enable and visible flags all start as true.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;

using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;

using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.CommonEntity;
using Palladium.ViewModels.HelperClasses;

using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;

using Forms = System.Windows.Forms;
using System.Linq;

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class SalesViewModel : BaseViewModel, IDataErrorInfo
    {

        /// <summary>
        /// variable to hold the SQTable docnumber
        /// </summary>
        public string _sqDocNumber = string.Empty;

        /// <summary>
        /// Public and writable from outside the class; starts as an empty string.
        /// </summary>
        public string CheckContainerTag = "";

        private int _dateStatCalc = 1;

        /// <summary>
        /// Starts as an empty list rather than null, so code can add to it or loop over it without
        /// a null check.
        /// </summary>
        private List<int> _lstDeleteSOLinesToBeCancelled = new List<int>();

        /// <summary>
        /// The document-date and required-date ceilings share one value, while the optional-date
        /// pair below gives a narrower, closed range with both a lower and an upper limit.
        /// </summary>
        private DateTime _maxDocumentDate = new DateTime(9998, 12, 31);

        private DateTime _maxRequiredDate = new DateTime(9998, 12, 31);

        private DateTime _minOptionalDate = new DateTime(1980, 1, 1);

        private DateTime _maxOptionalDate = new DateTime(2079, 12, 31);

        #region Constructor
        /// <summary>
        /// autoSO is passed on to InitializeData, interestOrCyclingBilling becomes
        /// _isSkipRequiredFields, and isCreditRequestFromReceipt with customerName are kept so that
        /// Load can open a credit for that customer; isFromWorkshop sets IsWorkshop.
        /// </summary>
        public SalesViewModel(ARSalesType salesType, bool autoSO = false, bool interestOrCyclingBilling = false, bool isCreditRequestFromReceipt = false, string customerName = "", bool isFromWorkshop = false)
        {
            // The permission flags are bools copied once here, so a later change to the current
            // user's rights has no effect on this instance; only a new view model picks it up.
            CurrentUserIsAdmin = CommonProperties.PL_oCurrentUser.IsAdmin;
            IsInvCanChangeSellingPrice = CommonProperties.PL_oCurrentUser.InvCanChangeSellingPrice;
            IsARBlockDescriptions = CommonProperties.PL_oCurrentUser.ARBlockDescriptions;
            IsARBlockUnits = CommonProperties.PL_oCurrentUser.ARBlockUnits;
            IsARBlockDiscounts = CommonProperties.PL_oCurrentUser.ARBlockDiscounts;
            IsARBlockTax = CommonProperties.PL_oCurrentUser.ARBlockTax;
            IsARSalesPersonChangeApproval = CommonProperties.PL_oCurrentUser.ARSalesPersonChangeApproval;
            IsWorkshop = isFromWorkshop;

            // One placeholder entry with an empty part number, empty text fields and zero weight
            // and volumetric is added, so the part-number list starts with exactly one item
            // instead of being empty.
            var lstPartNumber = new ItemWeightListEntity()
            {
                PartNumber = string.Empty,
                PartDescription = string.Empty,
                Weight = 0,
                Volumetric = 0,
                Unit = string.Empty
            };

            _lstPartNumbers.Add(lstPartNumber);

            _transactionType = salesType;
            // Only Layby changes the starting look: it sets _isLayby, swaps the title icon and
            // hides CRM. Every other sales type keeps the Invoice icon from the field initializer
            // and the default visibility.
            if (_transactionType == ARSalesType.Layby)
            {
                _isLayby = true;
                this.TitleIcon = "/Palladium.Assets;component/AccountsReceivable/layby.png";
                IsCRMVisible = false;
            }

            // Keeps the type the form was opened with as an int, separate from _transactionType,
            // which other code of the class can assign later.
            _originalTransactionType = (int)_transactionType;

            // Interest and cycling billing documents are flagged to skip the required-field
            // checks.
            _isSkipRequiredFields = interestOrCyclingBilling;

            _isCreditRequestFromReceipt = isCreditRequestFromReceipt;
            _customerNameFromReceipt = customerName;
            // Insert-row-above is shown and the VAT number is disabled at the start, whatever the
            // transaction type.
            IsInsertRowAboveVisible = true;
            IsVATNoEnabled = false;
            DefaultInvLocation = CommonProperties.PL_oCurrentUser.DefaultInvLocation;

            //if it is cloud application. temporary fix
            if (!SystemVariables.IsHybridApplication)
            {
                // When the application is not hybrid, the user's default location, the connection
                // string, the session and period dates, the inventory-adjustment flag, pay-via and
                // the document date all get fixed values here instead of coming from settings.
                DefaultInvLocation = "DEFAULT";
                mSysVariables.PL_CurrentConnectionString = "Application Name=Palladium;Database=paldbSampleEnterprise;Server=sqlhost.example\\SQLSERVER2016;User ID=sa;Password=<password>;Connection Timeout=90";
                mSysVariables.dteSessionDate = new DateTime(2017,2,28);
                mSysVariables.dteCurrentYearEnds = new DateTime(2017,2,28);
                mSysVariables.dteEarliestAllowed = new DateTime(2017,2,25);
                mSysVariables.dteMaximumAllowed = new DateTime(2017,2,28);
                mSysVariables.blnInvAdjDisallowed = false;
                _salesPayViaReplace = "On Account";
                _documentDate = new DateTime(2017, 2, 28);
            }
            else
            {
                // In a hybrid application the document date follows the session date and pay-via
                // follows the user's saved setting.
                _documentDate = mSysVariables.dteSessionDate;
                _salesPayViaReplace = mSysVariables.PL_UserSettings.SalesPayVia;
            }
            IsInvBrower = CommonProperties.PL_oCurrentUser.InvBrowser;
            _isBPToolsModes = SystemVariables.IsBPToolsModes;
            // Each view model creates its own repository and helper objects, so none of them is
            // shared between two open sales forms.
            _salesDB = new SalesDB();
            _customerTradingTimesDB = new CustomerTradingTimesDB();
            _commonAccessDB = new CommonAccessDB();
            _salesPricePickerDB = new SalesPricePickerDB();
            _inventoryPickerDB = new InventoryPickerDB();
            _createQuotationDB = new Palladium.DataAccess.Repository.Workshop.CreateQuotationDB();
            _contractBillingDB = new ContractBillingDB();
            _shipmentAuditTrailDB = new ShipmentAuditTrailDB();
            _printContainerManifestDB = new Palladium.DataAccess.Repository.Warehouse.PrintContainerManifestDB();
            _freehandQuotesDB = new Palladium.DataAccess.Repository.AccountsReceivable.FreehandQuotesDB();
            _formDocSets = new FormDocSets();
            _tradeDiscounts = new TradeDiscounts();
            // The lists and collections are created empty here so bindings and later code find
            // non-null objects before any document is loaded.
            DocumentFormList = new List<string>();
            DeliveryCostList = new List<DeliveryCostsEntity>();
            _salesEntities = new ObservableCollection<SalesEntity>();
            SerialNumbersEntities = new ObservableCollection<SerialNumberEntity>();
            _contractPrice = new ContractPricing();
            CustomerExemptions = new clTaxExemptions();
            _inventoryItemContainerViewModel = new InventoryItemContainerViewModel();

            _inventoryUpsellViewModel = new InventoryUpsellViewModel();
            _deliveryCostViewModel = new DeliveryCostsViewModel();
            SalesPersonListGridCol = new List<string>();
            _defaultSalesPersons = new CoOptEntity();
            DefaultOptions = new CoOptEntity();
            SalesPersonsList = new List<string>();
            PriceEntities = new ObservableCollection<InvPriceEntity>();
            _defaultCompanyOptions = new CoOptEntity();
            _deliveryAdviceDB = new DeliveryAdviceDB();
            FileCount = 0;
            PODFileCount = 0;
            // Each RelayCommand is built from a method group without a CanExecute delegate, so
            // MVVM Light reports each of these commands as always executable; turning a button off
            // is done through the Is...Enabled properties instead.
            RowColChangeCommand = new RelayCommand(RowColChange);
            OpenCustomerPickerCommand = new RelayCommand(OpenCustomerPicker);
            NewAddFormCommand = new RelayCommand(NewSales);
            OpenFormCommand = new RelayCommand(OpenSales);
            OpenEditFormCommand = new RelayCommand(AdjustDocumentClick);
            OpenDocumentCommand = new RelayCommand(OpenDocument);
            PickInventoryItemCommand = new RelayCommand(PickInventory);
            FileRecordCommand = new RelayCommand(FileRecordClick);
            CellValueChangedCommand = new RelayCommand(CellValueChanged);
            OpenAccountBalanceCommand = new RelayCommand(OpenAccountBalance);
            OpenOrdersCommand = new RelayCommand(OpenOrders);
            OpenQuotesCommand = new RelayCommand(OpenQuotes);
            OpenAvailableCreditCommand = new RelayCommand(OpenAvailableCredit);
            PrintCommand = new RelayCommand(PrintData);
            PreviewCommand = new RelayCommand(PreviewData);
            DeliveryNoteCommand = new RelayCommand(DeliveryNoteClick);
            EmailCommand = new RelayCommand(Email);
            BuyoutCostCommand = new RelayCommand(BuyoutCost);
            ExcelOrderImportCommand = new RelayCommand(ExcelOrderImport);
            DeliveryCostCommand = new RelayCommand(CalculateDeliveryCost);
            DocumentInfoCommand = new RelayCommand(DocumentInfo);
            OpenProjectAllocationCommand = new RelayCommand(OpenProjectAllocation);
            OpenInventoryUpsellCommand = new RelayCommand(OpenInventoryUpsell);
            SalesCentersCommand = new RelayCommand(SalesCenters);
            PreviousCustomerCommand = new RelayCommand(NavigatePreviousCustomer);
            NextCustomerCommand = new RelayCommand(NavigateNextCustomer);
            PreviousDocNumberCommand = new RelayCommand(NavigatePreviousDocNumber);
            NextDocNumberCommand = new RelayCommand(NavigateNextDocNumber);
            LineDocumentCommand = new RelayCommand(LineDocumentClick);
            RecallCommand = new RelayCommand(RecallButtonClick);
            SalesReserveMenuClickCommand = new RelayCommand(SalesReserveMenuClick);
            SalesReserveUseMenuClickCommand = new RelayCommand(SalesReserveUseMenuClick);
            RemoveFileDocumentClickCommand = new RelayCommand(RemoveFileDocumentClick);
            OpenItemWeightCommand = new RelayCommand(OpenItemWeight);
            ConvertDocumentClickCommand = new RelayCommand(ConvertDocumentClick);
            RecallBulkClickCommand = new RelayCommand(RecallBulkClick);
            DocumentConvertingInViewClickCommand = new RelayCommand(DocumentConvertingInViewClick);
            OpenCreditFormCommand = new RelayCommand(LoadInvForCredit);
            // This is the only command that takes a parameter: the view supplies a bool that is
            // passed to CheckContainers.
            CheckContainersCommand = new RelayCommand<bool>(CheckContainers);
            SalesHistoryCommand = new RelayCommand(SalesHistory);
            SalesOrderHistoryCommand = new RelayCommand(SalesOrderHistory);
            SalesQuoteHistoryCommand = new RelayCommand(SalesQuoteHistory);
            BookmarksCommand = new RelayCommand(HistoryBookMarks);
            ApplyToCreditNoteCommand = new RelayCommand(ApplyToCreditNote);
            SaveSalesCommand = new RelayCommand(SaveSalesClick);
            ReceiptAccountChangeButtonClickCommand = new RelayCommand(ReceiptAccountChangeButtonClick);
            SplitPaymentButtonClickCommand = new RelayCommand(SplitPaymentButtonClick);
            ConvertDeliveryAdviceClickCommand = new RelayCommand(ConvertDeliveryAdviceClick);
            OpenPriceStockCheckCommand = new RelayCommand(OpenPriceStockCheck);
            OpenViewImagesCommand = new RelayCommand(OpenViewImages);
            OpenUserFormCommand = new RelayCommand(OpenUserForm);
            OpenFileBrowserCommand = new RelayCommand(OpenFileBrowser);
            OpenPODFileBrowserCommand = new RelayCommand(OpenPODFileBrowser);
            ChangeCustomerCommand = new RelayCommand(ChangeCustomerClick);
            DeleteLineCommand = new RelayCommand(DeleteRowToolStripMenuItemClick);
            NewLineAddCommand = new RelayCommand(InsertRowAboveToolStripMenuItem);
            LocationCommand = new RelayCommand(OpenGoogleMap);
            FormSetupCommand = new RelayCommand(OpenFormsSetup);
            OpenItemImportCommand = new RelayCommand(OpenItemImport);
            RevisionNumberDetailsCommand = new RelayCommand(RevisionNumberDetailsClick);
            ExchangeRateCommand = new RelayCommand(ExchangeRateClick);
            OpenImportFormCommand = new RelayCommand(OpenImportForm);
            CloseFormCommand = new RelayCommand(CloseForm);
            JournalReportCommand = new RelayCommand(JournalReport);
            ItemEnquiriesCommand = new RelayCommand(ItemEnquiriesClick);
            OpenReceiptDocCommand = new RelayCommand(OpenAllocatedReceiptDocument);
            // InitializeData is async void and is not awaited. It runs synchronously up to its
            // first await that has not yet completed and then returns, so the delivery-location
            // list, country helpers and OpenCRMCommand below are assigned after that point,
            // possibly before InitializeData finishes.
            InitializeData(autoSO);
            DeliveryLocationList = new ObservableCollection<CustomerLocEntity>();
            // The location list starts with a single entry named << Default >>, placed first ahead
            // of any customer locations added later.
            DeliveryLocationList.Add(new CustomerLocEntity() { LocationName = " << Default >> " });
            // These properties receive fresh instances, even though the fields declared below
            // already start with their own instances.
            ZambiaCountryTransactionHelperEntity = new ZambiaCountryTransactionHelperEntity();
            KenyaCountryTransactionHelperEntity = new KenyaCountryTransactionHelperEntity();
            EFDInvoiceData = new EFDInvoiceEntity();
            OpenCRMCommand = new RelayCommand(OpenCRMClick);

        }

        /// <summary>
        /// Any exception, including one from LoadTheForm or the ERP lookup, is caught here and
        /// shown in an error dialog. Because the method is async void, the constructor never sees
        /// it.
        /// </summary>
        private async void InitializeData(bool autoSO)
        {
            try
            {
                // With autoSO the form is loaded at once, before the ERP check.
                if (autoSO)
                {
                    await LoadTheForm();
                }

                if (_transactionType == ARSalesType.Invoice)
                {
                    // These locals start with integration turned off, so if GetERPInformation
                    // returns null the check below does nothing.
                    bool isActivateERPIntegration = false, isERPAR = false;
                    string ERPSystem = string.Empty;
                    DateTime lastUpdatedSynchTime = new DateTime();
                    int hoursfromlastSynch = 0;

                    var erpInformation = await _salesDB.GetERPInformation();

                    if (erpInformation != null)
                    {
                        // The stored ERP password is decrypted in place on the returned entity
                        // using the ownership key; this method reads only the flags, the system
                        // name and the sync timing from it.
                        erpInformation.ERPPassword = EncryptionHelper.DecryptString(erpInformation.ERPPassword, SystemVariables.PL_EncryptKeyOwnership);
                        isActivateERPIntegration = erpInformation.ActivateERPIntegration;
                        isERPAR = erpInformation.ERPAR;
                        ERPSystem = erpInformation.ERPSystem;
                        lastUpdatedSynchTime = erpInformation.LastUpdatedSynchTime;
                        hoursfromlastSynch = erpInformation.NumberOfHoursFromLastSynch;
                    }

                    if (isActivateERPIntegration)
                    {
                        // The check applies only when ERP AR is on and the system string is
                        // exactly "Acumatica"; any other value skips it.
                        if (isERPAR && ERPSystem == "Acumatica")
                        {
                            // The allowed window is the last sync time plus the configured hours.
                            // For example, a last sync at 22:00 on day D plus 4 hours gives 02:00
                            // on day D+1: opening an invoice on D+1 throws, while opening it on D
                            // does not. Only the calendar date is compared, not the time.
                            lastUpdatedSynchTime = lastUpdatedSynchTime.AddHours(hoursfromlastSynch);
                            if (DateTime.Now.Date == lastUpdatedSynchTime.Date)
                            {
                                // The throw is caught just below and shown as a dialog, so the
                                // form stays open.
                                throw new InvalidUserOperationException(ExceptionMessage.ServerNeedsToBoStarted);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// EventGetIndexOfCell is raised, if any handler is attached, before SelectedRowIndex,
        /// FieldName and the selected item's Number are read, so a handler can update them from the
        /// grid first.
        /// </summary>
        public async void PickInventory()
        {
            if (this.EventGetIndexOfCell != null)
            {
                this.EventGetIndexOfCell();
            }

            PickInventoryItem(this.SelectedRowIndex, this.FieldName, this.SelectedSalesItem.Number);
        }

        /// <summary>
        /// Load always awaits LoadTheForm. The extra steps run only for a sales return opened from
        /// a receipt with a customer name that is not blank.
        /// </summary>
        public async System.Threading.Tasks.Task Load()
        {
            try
            {
                await LoadTheForm();

                if (_transactionType == ARSalesType.SalesReturn && _isCreditRequestFromReceipt && !string.IsNullOrWhiteSpace(_customerNameFromReceipt))
                {
                    try
                    {
                        // If ClearForm returns false the method leaves without setting the
                        // customer, but the finally block below still runs.
                        if (!(await ClearForm(false, true)))
                        {
                            return;
                        }
                        // The customer name kept from the constructor is applied through
                        // SetCustomer, and the form is then opened for editing with a single blank
                        // sales line and deleting allowed.
                        this.CustName = _customerNameFromReceipt;
                        await SetCustomer(false, false, false);
                        IsStatusTypeEnabled = true;
                        IsShipDescriptionReadOnly = false;
                        this.SalesEntities = new ObservableCollection<SalesEntity> { new SalesEntity() };
                        SetAllowEditing(true);
                        _isAllowDeleting = true;
                    }
                    catch (Exception ex)
                    {
                        // If setting up the customer fails, the error is shown and the form is
                        // cleared with the other ClearForm option before leaving; the finally
                        // block runs after this as well.
                        ErrorDialog.ShowDialog(ex, false);
                        await ClearForm(true, true);
                        return;
                    }
                    finally
                    {
                        // Runs on every exit from the try, including the early returns. It loads
                        // the customer description unless a convert-delivery-advice launch is in
                        // progress or CustName is empty, and it always resets that launch flag.
                        if (!IsLaunchConvertDeliveryAdvice && !string.IsNullOrEmpty(CustName))
                        {
                            GetCustomerDescription();
                        }

                        IsLaunchConvertDeliveryAdvice = false;
                    }

                    // With the single line just added, Count - 1 is 0, so focus goes to the Number
                    // cell of the first row.
                    this.FocusedGridCell(this.SalesEntities.Count - 1, (SalesFieldName.Number).GetDescriptionAttribute(true));
                    // Process sends an Enter key to the grid through EventSendKeys, if a handler
                    // is attached. ProcessUpdate instead opens the inventory picker for the last
                    // row with an empty part number. Any other value does neither.
                    if (ReferenceProcessDocsSales == ProcessingEnum.Process)
                    {
                        if (this.EventSendKeys != null)
                        {
                            this.EventSendKeys("{ENTER}");
                        }
                    }
                    else if (ReferenceProcessDocsSales == ProcessingEnum.ProcessUpdate)
                    {
                        PickInventoryItem(this.SalesEntities.Count - 1, (SalesFieldName.Number).GetDescriptionAttribute(true), "");
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        #endregion

        #region Initialization

        #region Notify Properties

        /// <summary>
        /// Every enable and visible flag starts as true, so a control stays usable until code of
        /// the class sets its flag to false.
        /// </summary>
        private bool _isMenuStrip1Enabled = true, _isToolStrip1Enabled = true, _isCRMEnabled = true, _isCRMVisible = true, _isCompanyEnabled = true, _isNewEnabled = true, _isOpenEnabled = true,
            _isPreviousNumberEnabled = true, _isNextNumberEnabled = true,
            _isAttachFileEnabled = true, _isOptionalEnabled = true, _isViewPriceEnabled = true,
            _isMenuFileRecordEnabled = true, _isAdjustEnabled = true, _isAdjustVisible = true,
            _isCreditEnabled = true, _isCreditVisible = true, _isEditCreditVisible = true,
            _isConvertEnabled = true, _isConvertVisible = true, _isConvertDAVisible = true, _isSaveEnabled = true,
            _isRecallEnabled = true, _isRecallBulkEnabled = true,
            _isCentersVisible = true, _isProjectEnabled = true, _isRemoveEnabled = true, _isUpsellItemEnabled = true,
            _isRecordEnabled = true, _isPreviewEnabled = true, _isDeliveryNoteEnabled = true,
            _isVoucherCodesEnabled = true, _isVoucherCodeVisible = true, _isVoucherPrintEnabled = true, _isVoucherReprintEnabled = true,
            _isJournalVisible = true,
            _isChangeCustomerEnabled = true, _isChangeCustomerVisible = true, _isContainerEnabled = true, _isToolPaymentVisible = true, _isToolPaymentEnabled = true,
            _isPaymentEnabled = true, _isPaymentVisible = true, _isChangeDocInfoVisible = true, _isChangeDocToolStripSeparatorVisible = true, _isEditMenuSeparatorVisible = true,
            _isChangeDocInfoEnabled = true, _isChangeEnabled = true, _isPODbtnEnabled = true, _isCustomerSearchEnabled = true, _isAvailableCreditEnabled = true,
            _isBookmarkChkVisible = true, _isBookmarkEnabled = true, _isDocDateEnabled = true, _isReqDateEnabled = true,
            _isDocumentFormVisible = true, _isDocumentFormComboBoxVisible = true, _isDocumentFormChkVisible = true, _isDocumentFormEnabled = true, _isDocumentFormChkEnabled = true,
            _isRepairVisible = true, _isRepairEnabled = true,
            _isFieldEnabled = true, _isFieldDateEnabled = true,
            _isVATNoVisible = true, _isVATNoTextVisible = true,
            _isDepartmentVisible = true, _isDepartmentEnabled = true, _isTermsEnabled = true,
            _isExchangeVisible = true, _isExchangeEnabled = true, _isExchangeSpinEditEnabled = true, _isExchangeBtnEnabled = true,
            _isCreditNoteEnabled = true,
            _isStatusTypeEnabled = true, _isSalesPersonEnabled = true,
            _isMarginTotalVisible = true, _isWeightBtnEnabled = true, _isWeightEnabled = true,
            _isDeliveryMethodVisible = true, _isDeliveryCostReadOnly = true, _isVolumetricEnabled = true, _isDiscountPercEnabled = true, _isDiscountVATEnabled = true,
            _isHistoryDropDownEnabled = true,
            _isHistorySeparatorVisible = true,
            _isPayWarningVisible = true,
            _isApplyToCNEnable = true, _isEditChangeReferenceNotesEnabled = true, _isEditChangeReferenceNotesVisible = true,
            _isFileEditChangeCustEnabled = true,
            _isFileConvertMenuShow = true, _isVisibleGridColTaxCode = true, _isVisibleGridColTax = true,
            _isOverDueMessage = true, _isAllowEditingMarginPercentage = true, _isApplyToAllLines = true, _isSalesReserveEnabled = true,
            _isSalesUseReserveEnabled = true, _isAllowNegInv = true, _isPODRequired = true, _isPODRequiredChkVisible = true, _isPODRequiredEnabled = true;

        /// <summary>
        /// Default title icon for every sales type except Layby, which the constructor replaces.
        /// </summary>
        private string _titleIcon = "/Palladium.Assets;component/AccountsReceivable/Invoice.ico";
        /// <summary>
        /// Public flags that start as true and can be changed by callers outside the class.
        /// </summary>
        public bool IsMustStartNewAfterRecord = true;

        public bool IsFormLoading = true;

        /// <summary>
        /// The label is built once when the instance is created, from the customer term in
        /// SystemVariables.PL_NameCustomer; a later change to that term does not update it.
        /// </summary>
        private string _changeCustomer = "Change " + SystemVariables.PL_NameCustomer;

        private string _requiredDate = "Required";

        /// <summary>
        /// Text defaults: the tender type starts as "Cash", and OnAccount holds the same "On
        /// Account" text the non-hybrid constructor path uses for pay-via.
        /// </summary>
        private string _customerDefaultTenderType = "Cash";

        public string OnAccount = "On Account";

        /// <summary>
        /// For Sales GRID column 'Field'
        /// </summary>
        private ObservableCollection<string> _fieldNameList = new ObservableCollection<string>();

        /// <summary>
        /// For Sales GRID column 'Field1 to Field 12'
        /// </summary>
        private IList<string> _selectedFieldDataList = new string[14];

        /// <summary>
        /// used for ComboBox field name list
        /// </summary>
        private ObservableCollection<string>[] _fieldDataList = new ObservableCollection<string>[12];

        /// <summary>
        /// For Saving Part Number with respective weight details.
        /// </summary>
        private List<ItemWeightListEntity> _lstPartNumbers = new List<ItemWeightListEntity>();

        /// <summary>
        /// Holds the authorize tracking list.
        /// </summary>
        private List<AuthorizeTrackingEntity> _authorizeTrackingList = new List<AuthorizeTrackingEntity>();

        /// <summary>
        /// Hols the serial number adjust entity.
        /// </summary>
        private List<SerialNumberAdjustEntity> _serialNumberAdjusts = new List<SerialNumberAdjustEntity>();
        /// <summary>
        /// Starts as an empty list, not null.
        /// </summary>
        private List<JournalIdEntity> _journalId = new List<JournalIdEntity>();

        /// <summary>
        /// Each sales view model creates its own payment-plan deposit view model when the instance
        /// is built, passing false to its constructor.
        /// </summary>
        private PaymentPlanDepositViewModel _paymentPlanDepositViewModel = new PaymentPlanDepositViewModel(false);

        /// <summary>
        /// Both the tool strip and the menu strip start as visible.
        /// </summary>
        private bool _isVisibleToolStrip1 = true;

        private bool _isVisibleMenuStrip1 = true;

        /// <summary>
        /// Starts as true, like the other visibility flags.
        /// </summary>
        private bool _isDeliveryMethodLabelVisible = true;

        /// <summary>
        /// to keep value from first record to be used for other SOSQ
        /// in Multiple SOSQ conversion
        /// </summary>
        private string _delMethodForMulSOSQDoc = string.Empty;

        /// <summary>
        /// for storing values form load doc
        /// </summary>
        private string _termLoadDA = string.Empty, _delMethodLoadDA = string.Empty;
        /// <summary>
        /// Starts at -1 rather than the int default of 0.
        /// </summary>
        private int _provider = -1;

        /// <summary>
        /// Public and writable from outside the class; starts empty.
        /// </summary>
        public string fromSalesSearch = string.Empty;

        /// <summary>
        /// Starts as an empty string and is private to the class.
        /// </summary>
        private string convertDocNum = string.Empty;

        /// <summary>
        /// for storing inventory bin details of item 
        /// which will be updated into the inv_ext_tbl
        /// </summary>
        private List<InvExtBinEntity> _listInvBinExt = new List<InvExtBinEntity>(), _listInvBinExtTemp = new List<InvExtBinEntity>(), _listInvBinExtRowid = new List<InvExtBinEntity>();

        /// <summary>
        /// Holds PODGuid.
        /// </summary>
        private string _pODGuid = string.Empty;

        /// <summary>
        /// Holds DAPODGuid
        /// </summary>
        private string _dAPODGuid = string.Empty;

        /// <summary>
        /// Holds list of allow delivery day.
        /// </summary>
        private List<string> _lstAllowDeliveryDays = new List<string>();

        /// <summary>
        /// Zambia EFD Invoice Entity Class
        /// </summary>
        private EFDInvoiceEntity _efdInvoiceEntity = new EFDInvoiceEntity();

        /// <summary>
        /// LPO number of sales order to put in ORD field
        /// </summary>
        private string lpo = string.Empty;

        /// <summary>
        /// Holds ZambiaCountryTransactionHelperEntity.
        /// </summary>
        private ZambiaCountryTransactionHelperEntity _zambiaCountryTransactionHelperEntity = new ZambiaCountryTransactionHelperEntity();

        /// <summary>
        /// Holds KenyaCountryTransactionHelperEntity.
        /// </summary>
        private KenyaCountryTransactionHelperEntity _kenyaCountryTransactionHelperEntity = new KenyaCountryTransactionHelperEntity();

        /// <summary>
        /// Public and writable from outside the class; starts as an empty string rather than null.
        /// </summary>
        public string priceList = string.Empty;
        #endregion

        #region Default Class Properties

        /// <summary>
        /// Holds a status weather serial number is assigned or not.
        /// </summary>
        private bool _isSerialNumberAssigned = true;

        #endregion

        #endregion
    }
}
