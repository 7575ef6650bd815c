#pragma warning disable CS0472
#region NAMESPACES

using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using GalaSoft.MvvmLight.Command;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;
using Palladium.CustomControls;
using Palladium.ViewModels.HelperClasses;

#endregion

namespace Palladium.ViewModels.AccountsReceivable
{
    public partial class FreehandQuotesViewModel : BaseViewModel
    {

        #region MEMBER VARIABLES
        /// <summary>
        /// Enable and visibility flags bound by the view all start true, so every control is usable
        /// until the load or later logic switches one off. FreehandQuotesLoad turns off currency,
        /// department, document form and weight controls depending on settings.
        /// </summary>
        private bool _isDepartmentEnabled = true;
        private bool _isCurrencyEnabled = true;
        private bool _isExchangeSpinEditEnabled = true;
        private bool _isExchangeEnabled = true;
        private bool _isExchangeBtnEnabled = true;
        private bool _isExchangeVisible = true;
        private bool _isDepartmentVisible = true;
        private bool _isCurrencyVisible = true;
        private bool _isDocumentFormVisible = true;
        private bool _isDocumentFormComboBoxVisible = true;
        private bool _isWeightBtnEnabled = true;
        private bool _isWeightEnabled = true;
        private bool _isVolumetricEnabled = true;
        private bool _isHistoryDropDownEnabled = true;
        private bool _isProjectEnabled = true;
        private bool _isUpsellItemEnabled = true;
        private bool _isCustomerSearchEnabled = true;
        private bool _isTermsEnabled = true;
        private bool _isFieldEnabled = true;
        private bool _isRecordEnabled = true;

        private bool _isContainerEnabled = true;
        private bool _isAdjustEnabled = true;
        private bool _isOptionalEnabled = true;
        private bool _isTransferAREnabled = true;
        private bool _isConvertAPEnabled = true;
        private bool _isRemoveEnabled = true;
        private bool _isDiscountPercEnabled = true;
        private bool _isDocDateEnabled = true;
        private bool _isReqDateEnabled = true;
        private bool _isSalesPersonEnabled = true;
        private bool _isStatusTypeEnabled = true;
        private bool _isDeliveryMethodVisible = true;
        private bool _isSalesQuoteEnabled = true;
        private bool _isSalesOrderEnabled = true;
        private bool _isSalesInvoiceEnabled = true;
        private bool _isPurchaseQuoteEnabled = true;
        private bool _isPurchaseOrderEnabled = true;
        private bool _isPurchaseInvoiceEnabled = true;
        private bool _isApplyToAllLines = true;
        /// <summary>
        /// Filled by FreehandQuotesLoad only when tax codes are set up; it stays empty otherwise.
        /// </summary>
        private string _taxCode = string.Empty;
        private string _defaultPricelistText = string.Empty;
        private string _autoQu = string.Empty;
        private string _totalLabel = "Total:";
        private string _isCheckContainerTag = string.Empty;
        /// <summary>
        /// Upper bounds for the document and required date pickers, fixed here rather than read
        /// from settings.
        /// </summary>
        private DateTime _maxDocumentDate = new DateTime(9998, 12, 31);
        private DateTime _maxRequiredDate = new DateTime(9998, 12, 31);
        /// <summary>
        /// Exchange value starts at 1, so amounts are unchanged until a rate is entered.
        /// </summary>
        private decimal _exchangeValue = 1;

        private ObservableCollection<string> _fieldNameList = new ObservableCollection<string>();
        /// <summary>
        /// Fixed-length arrays whose elements start as null until they are filled. The string list
        /// holds 14 slots and the collection array holds 12.
        /// </summary>
        private IList<string> _selectedFieldDataList = new string[14];
        private ObservableCollection<string>[] _fieldDataList = new ObservableCollection<string>[12];

        private List<AuthorizeTrackingEntity> _authorizeTrackingList = new List<AuthorizeTrackingEntity>();
        private List<ItemWeightListEntity> _lstPartNumbers = new List<ItemWeightListEntity>();

        private bool _isCRMEnabled = true;

        #endregion
        #region EVENTS
        public event DlgtOpenProjectAllocationForm EventOpenProjectAllocationForm;

        public event DlgtOpenUserEnteredForm EventOpenUserEnteredForm;

        public event DlgtOpenInvItemContainers EventOpenInvItemContainers;

        /// <summary>
        /// Parameterless delegate declared here because the event below needs a signature that
        /// takes no arguments.
        /// </summary>
        public delegate void DlgtGetIndexOfCell();
        public event DlgtGetIndexOfCell EventGetIndexOfCell;

        public event DlgtOpenInventoryLocationPicker EventOpenInventoryLocationPicker;

        public event DlgtOpenExtendedDescription EventOpenExtendedDescription;

        public event DlgtOpenSalesPrice EventOpenSalesPrice;

        public event DlgtOpenTaxCodePicker EventOpenTaxCodePicker;

        public event DlgtOpenTaxLinePicker EventOpenTaxLinePicker;

        public event DlgtOpenVendorPickerForm EventOpenVendorPickerForm;

        public event DlgtOpenInvVendorPickerForm EventOpenInventoryVendorPickerForm;

        public event DlgtOpenGoogleMapForm EventOpenGoogleMapForm;

        public event DlgtOpenItemWeightForm EventOpenItemWeightForm;

        public event DlgtOpenDeliveryCostForm EventOpenDeliveryCostForm;

        public event DlgtOpenPurchasesCopySO EventOpenPurchasesCopySO;

        public event DlgtOpenMandatoryFieldsForm EventOpenMandatoryFieldsForm;

        public event DlgtOpenInvJournalCodes EventOpenInvJournalCodes;

        /// <summary>
        /// Parameterless delegate for the event that asks the view to hide a grid row.
        /// </summary>
        public delegate void DlgtHideSalesGridRow();
        public event DlgtHideSalesGridRow EventHideFreehandGridRow;

        public event DlgtGridLastRowFocus EventGridLastrowFocus;

        public event DlgtOpenActiveReportViewer EventOpenActiveReportViewer;

        public event DlgtOpenAttachementForm EventOpenAttachementForm;

        public event DlgtOpenCRMUserProcessingForm EventOpenCRMUserProcessingForm;
        #endregion

        #region COMMANDS

        public RelayCommand NewAddFormCommand { get; set; }

        public RelayCommand AddCustomerCommand { get; set; }

        public RelayCommand OpenFormCommand { get; set; }

        public RelayCommand OpenEditFormCommand { get; set; }

        public RelayCommand OpenFileBrowserCommand { get; set; }

        public RelayCommand TransferSalesQuoteCommand { get; set; }

        public RelayCommand TransferSalesOrderCommand { get; set; }

        public RelayCommand TransferSalesInvoiceCommand { get; set; }

        public RelayCommand ConvertPurchaseQuoteCommand { get; set; }

        public RelayCommand ConvertPurchaseOrderCommand { get; set; }

        public RelayCommand ConvertPurchaseInvoiceCommand { get; set; }

        public RelayCommand OpenPriceStockCheckCommand { get; set; }
        public RelayCommand FormSetupCommand { get; set; }

        public RelayCommand CloseFormCommand { get; set; }
        public RelayCommand RemoveFileDocumentClickCommand { get; set; }

        public RelayCommand LineDocumentCommand { get; set; }

        public RelayCommand OpenInventoryUpsellCommand { get; set; }
        public RelayCommand OpenViewImagesCommand { get; set; }
        public RelayCommand PreviousDocNumberCommand { get; set; }

        public RelayCommand NextDocNumberCommand { get; set; }

        public RelayCommand OpenProjectAllocationCommand { get; set; }

        public RelayCommand OpenUserFormCommand { get; set; }

        public RelayCommand CheckContainersCommand { get; set; }
        public RelayCommand ApproveCommand { get; set; }
        public RelayCommand DeclineCommand { get; set; }

        public RelayCommand PickInventoryItemCommand { get; set; }

        public RelayCommand LocationCommand { get; set; }
        public RelayCommand CellValueChangedCommand { get; set; }
        public RelayCommand DeleteLineCommand { get; set; }
        public RelayCommand NewLineAddCommand { get; set; }
        public RelayCommand RowColChangeCommand { get; set; }
        public RelayCommand LostFocusCommand { get; set; }
        public RelayCommand ExchangeRateCommand { get; set; }

        public RelayCommand OpenItemWeightCommand { get; set; }
        public RelayCommand DeliveryCostCommand { get; set; }
        public RelayCommand RowValidateCommand { get; set; }
        public RelayCommand SalesHistoryCommand { get; set; }
        public RelayCommand SalesOrderHistoryCommand { get; set; }
        public RelayCommand FreehandQuoteHistoryCommand { get; set; }

        public RelayCommand FileRecordCommand { get; set; }

        public RelayCommand FHQPrintCommand { get; set; }

        public RelayCommand FHQPreviewCommand { get; set; }

        public RelayCommand EmailCommand { get; set; }
        public RelayCommand OpenCRMCommand { get; set; }


        /// <summary>
        /// Order matters: the data-access objects and DocumentFormList must exist before
        /// FreehandQuotesLoad runs, because the load uses them right away.
        /// </summary>
        public FreehandQuotesViewModel()
        {
            // Outside the hybrid application, the shared session, year-end and allowed-range dates
            // are overwritten with fixed values. PickerStartDate and PickerEndDate in the load are
            // then derived from these.
            if (!SystemVariables.IsHybridApplication)
            {
                mSysVariables.dteSessionDate = new DateTime(2017, 2, 28);
                mSysVariables.dteCurrentYearEnds = new DateTime(2017, 2, 28);
                mSysVariables.dteEarliestAllowed = new DateTime(2017, 2, 20);
                mSysVariables.dteMaximumAllowed = new DateTime(2017, 2, 28);
            }

            // Read once at construction; a later change to the current user's rights is not picked
            // up by this instance.
            IsARSalesPersonChangeApproval = CommonProperties.PL_oCurrentUser.ARSalesPersonChangeApproval;
            CurrentUserIsAdmin = CommonProperties.PL_oCurrentUser.IsAdmin;

            // Repositories used by FreehandQuotesLoad (_freehandQuotesDB, _salesDB) and the
            // document-form set it loads; they are created before the load starts.
            _salesDB = new SalesDB();
            _commonAccessDB = new CommonAccessDB();
            _contractBillingDB = new ContractBillingDB();
            _freehandQuotesDB = new FreehandQuotesDB();
            _formDocSets = new FormDocSets();

			FileCount = 0;

            #region COMMANDS INITIALIZATION

            // Each RelayCommand is built without a can-execute test, so the view always treats it
            // as executable. OpenCRMCommand is not bound here but during the load, and
            // RowValidateCommand is not bound at all in this constructor.
            NewAddFormCommand = new RelayCommand(NewFreehand);
            AddCustomerCommand = new RelayCommand(AddCustomer);
            OpenFormCommand = new RelayCommand(OpenFreehand);
            OpenEditFormCommand = new RelayCommand(AdjustDocumentClick);
            OpenFileBrowserCommand = new RelayCommand(OpenFileBrowser);
            TransferSalesQuoteCommand = new RelayCommand(TransferSalesQuote);
            TransferSalesOrderCommand = new RelayCommand(TransferSalesOrder);
            TransferSalesInvoiceCommand = new RelayCommand(TransferSalesInvoice);
            ConvertPurchaseQuoteCommand = new RelayCommand(ConvertPurchaseQuote);
            ConvertPurchaseOrderCommand = new RelayCommand(ConvertPurchaseOrder);
            ConvertPurchaseInvoiceCommand = new RelayCommand(ConvertPurchaseInvoice);
            OpenPriceStockCheckCommand = new RelayCommand(OpenPriceStockCheck);
            FormSetupCommand = new RelayCommand(OpenFormsSetup);
            CloseFormCommand = new RelayCommand(CloseForm);
            RemoveFileDocumentClickCommand = new RelayCommand(RemoveFileDocumentClick);
            LineDocumentCommand = new RelayCommand(LineDocumentClick);
            OpenInventoryUpsellCommand = new RelayCommand(OpenInventoryUpsell);
            OpenViewImagesCommand = new RelayCommand(OpenViewImages);
            PreviousDocNumberCommand = new RelayCommand(NavigatePreviousDocNumber);
            NextDocNumberCommand = new RelayCommand(NavigateNextDocNumber);
            OpenProjectAllocationCommand = new RelayCommand(OpenProjectAllocation);
            OpenUserFormCommand = new RelayCommand(OpenUserForm);
            CheckContainersCommand = new RelayCommand(CheckContainers);
            ApproveCommand = new RelayCommand(ApproveClick);
            DeclineCommand = new RelayCommand(DeclineClick);
            PickInventoryItemCommand = new RelayCommand(PickInventory);
            LocationCommand = new RelayCommand(OpenGoogleMap);
            CellValueChangedCommand = new RelayCommand(CellValueChanged);
            DeleteLineCommand = new RelayCommand(DeleteRowToolStripMenuItemClick);
            NewLineAddCommand = new RelayCommand(InsertRowAboveToolStripMenuItem);
            RowColChangeCommand = new RelayCommand(RowColChange);
            LostFocusCommand = new RelayCommand(LostFocus);
            ExchangeRateCommand = new RelayCommand(ExchangeRateClick);
            OpenItemWeightCommand = new RelayCommand(OpenItemWeight);
            DeliveryCostCommand = new RelayCommand(CalculateDeliveryCost);
            SalesHistoryCommand = new RelayCommand(SalesHistory);
            SalesOrderHistoryCommand = new RelayCommand(SalesOrderHistory);
            FreehandQuoteHistoryCommand = new RelayCommand(FreehandQuoteQuoteHistory);
            FileRecordCommand = new RelayCommand(FileRecordClick);
            FHQPrintCommand = new RelayCommand(FHQPrintClick);
            FHQPreviewCommand = new RelayCommand(FHQPreviewClick);
            EmailCommand = new RelayCommand(EmailClick);


            #endregion

            // DocumentFormList has to be non-null before the load, which appends form names to it.
            DocumentFormList = new List<string>();
            _contractPricingClass = new ContractPricing();
            _deliveryCostList = new List<DeliveryCostsEntity>();
            _deliveryCostViewModel = new DeliveryCostsViewModel();
            _inventoryUpsellViewModel = new InventoryUpsellViewModel();
            _inventoryItemContainerViewModel = new InventoryItemContainerViewModel();
            _tradeDiscounts = new TradeDiscounts();
            // Runs synchronously only up to its first await (the next quote number query), so the
            // constructor returns while loading is still in progress.
            FreehandQuotesLoad();
        }


        #endregion
        /// <summary>
        /// Loads defaults and lookup lists from the repositories and maps them onto bound
        /// properties and private option fields. It ends by clearing the form. Every await resumes
        /// on the caller's context, so the bound lists are filled one after another in the order
        /// written.
        /// </summary>
        private async void FreehandQuotesLoad()
        {
            try
            {
                // AddMonths(-1) clamps to the last valid day, e.g. a session date on the 31st of a
                // month following a 30-day month gives the 30th of that month.
                PickerStartDate = mSysVariables.dteSessionDate.AddMonths(-1);
                PickerEndDate = mSysVariables.dteCurrentYearEnds;



                // Only a record name starting with "R" gets the "_ " prefix: "Record" becomes "_
                // Record Document", while "File" becomes "File Document".
                FileRecordMenuText = SystemVariables.PL_NameRecord.StartsWith("R") ? "_ " + SystemVariables.PL_NameRecord + " Document" : SystemVariables.PL_NameRecord + " Document";
                // The leading underscore marks the first letter as the menu access key in WPF.
                NavPreviousMenuText = "_Previous Document (" + SystemVariables.PL_NameCustomer + ")";
                NavNextMenuText = "_Next Document (" + SystemVariables.PL_NameCustomer + ")";
                IsVendorMessageVisible = false;

                IsFileFormsSetupEnabled = CommonProperties.PL_oCurrentUser.CompanySetup;


                // The next quote system number is read once here and held in a field for later
                // use.
                _nextQuoteSystemNumber = await _freehandQuotesDB.GetNextQuoteSystemNumber();
                IEnumerable<StatusTypesEntity> statusTypes = await _freehandQuotesDB.GetStatusTypeCodeDT();
                StatusTypeList = new List<StatusTypesEntity>(statusTypes);

                // Every option below is copied into a field, so later changes in the database are
                // not seen until the view model is rebuilt. DepartmentRequired is cast to the
                // department-required enum.
                _defaultOptions = await _freehandQuotesDB.GetDefaultNotesOptions();
                _autoQu = _defaultOptions.AutoQu;
                _reqDays = _defaultOptions.ReqDays;
                _isUseMarkup = _defaultOptions.UseMarkup;
                _markMargPercent = _defaultOptions.MarkMargPercent;
                _salesPersonRequired = _defaultOptions.SalesPersonRequired;
                _departmentRequired = (mEnums.PL_DepartmentReq)_defaultOptions.DepartmentRequired;
                _isARClearDocs = _defaultOptions.ARClearDocs;
                _isAutoProjects = _defaultOptions.AutoProjects;
                _isRequireApproval = _defaultOptions.RequireApproval;
                _defaultPricelistText = _defaultOptions.DefaultPricelist;
                _isSPLineLevel = _defaultOptions.SPLineLevel;
                _isActivateProcessingDoc = _defaultOptions.ActivateProcessingDoc;
                _custStockCodes = _defaultOptions.CustStockCodes;
                _poApprovalsEnabled = _defaultOptions.POApprovalsEnabled;

                // The same percentage column is labelled as markup or margin depending on the
                // UseMarkup option.
                if (_isUseMarkup)
                {
                    UseMarkUpText = "Markup %";
                    UseMarkUpLabel = "Markup %:";
                }
                else
                {
                    UseMarkUpText = "Margin %";
                    UseMarkUpLabel = "Margin %:";
                }

                _defaultSalesPersons = await _freehandQuotesDB.GetSalesPersonDepartment();
                _isARDefSP = _defaultSalesPersons.ARDefSP;
                _isARDefDept = Convert.ToBoolean(_defaultSalesPersons.ARDefDept);

                // The same list variable is reused later for department descriptions.
                var list = await _salesDB.GetSalesPersons();
                SalesPersonsList = new List<string>(list);
                // With line-level salespeople, the grid column gets its own copy of the list with
                // "-- None --" at index 0, so SalesPersonsList itself is left without that entry.
                if (_defaultOptions.SPLineLevel)
                {
                    IsVisibleGridColSalesName = true;
                    SalesNameListGridCol = new List<string>(SalesPersonsList);
                    SalesNameListGridCol.Insert(0, "-- None --");
                }
                // GetConnection has to run first because the tax codes object takes connect by
                // reference.
                GetConnection();
                TaxCodes = new clTaxCodes(modTxFunctions.PL_TaxType.PL_AR,ref connect);
                CustomerExemptions = new clTaxExemptions();

                // The default tax code is fetched only when tax codes are set up.
                if (!TaxCodes.TaxNotSetup)
                {
                    _taxCode = await _freehandQuotesDB.GetDefaultTaxCode();

                    if (string.IsNullOrEmpty(_taxCode))
                    {
                        // The exception is thrown and caught on the spot so the error dialog shows
                        // the missing default tax code message while loading continues; the outer
                        // catch is never reached for this case.
                        try
                        {
                            throw new InvalidUserOperationException(ExceptionMessage.DefaultTaxCodeNotFound);
                        }
                        catch (Exception ex)
                        {
                            ErrorDialog.ShowDialog(ex, false);
                        }
                    }
                }

                #region Currency Retrieval
                ObservableCollection<CurrencyEntity> lstCurrency;

                // The currency query result is wrapped in a new collection before the loop below
                // reads it.
                lstCurrency = new ObservableCollection<CurrencyEntity>(await _freehandQuotesDB.GetCurrencyList());

                AllCurrency = new ObservableCollection<string>();
                AllCurrencyCode = new ObservableCollection<string>();
                if (lstCurrency != null)
                {
                    // AllCurrency and AllCurrencyCode are filled side by side, so a name and its
                    // code share the same index. If several currencies are flagged as home, the
                    // last one wins the selection.
                    foreach (CurrencyEntity obj in lstCurrency)
                    {
                        AllCurrency.Add(obj.CurrencyName);
                        AllCurrencyCode.Add(obj.CurrencyCode);
                        if (obj.IsHomeCurrency)
                        {
                            SelectedCurrencyCombo = obj.CurrencyName;
                            SelectedCurrencyCode = obj.CurrencyCode;
                        }
                    }
                }

                //to remove multicurrency even if "Yes" is there in Account Maintenance
                if (!SystemVariables.PL_MulticurrencyEnabled)
                {
                    IsCurrencyVisible = false;
                }

                #endregion

                #region Department Retrieval

                // Both branches put "- None -" at index 0 and select it. With departments disabled
                // that is the only entry, and the department controls are hidden.
                if (SystemVariables.PL_DepartmentsEnabled)
                {
                    list = await _freehandQuotesDB.GetDepartmentDescription();
                    DepartmentList = new List<string>(list);
                    DepartmentList.Insert(0, "- None -");

                    SelectedDepartment = DepartmentList.First();
                }
                else
                {
                    DepartmentList = new List<string>();
                    DepartmentList.Insert(0, "- None -");
                    SelectedDepartment = DepartmentList.First();
                    IsDepartmentVisible = false;
                }

                #endregion
                #region CustomerDeliveryMethods Retrieval
                // Delivery methods are filled by a separate awaited step before terms are read.
                await PopulateCustomerDeliveryMethods();
                #endregion

                #region Terms Retrieval

                IEnumerable<TermEntity> termsList = await _freehandQuotesDB.GetTermList();

                // Only terms whose AllowedIn is 0 or 2 are offered here. Among those, the last one
                // with DefCustomers set becomes the selection, and if none has it,
                // SelectedTermsCombo keeps its previous value.
                AllTerms = new ObservableCollection<TermEntity>(from a in termsList where (a.AllowedIn == 0 || a.AllowedIn == 2) select a);
                foreach (TermEntity obj in AllTerms)
                {
                    if (AllTerms != null && AllTerms.Count > 0 && obj.DefCustomers == true)
                        SelectedTermsCombo = obj;
                }

                #endregion

                #region ProductCodeNames Retrieval

                // Optional field names are awaited here, before document forms are read.
                await GetOptionalFieldNames();

                #endregion

                #region DocumentForms Retrieval

                // Local (non-global) forms are always listed, but a global form is listed only
                // while no local form has been seen yet. For the order G1, L1, G2 the list becomes
                // G1, L1 and G2 is skipped; for L1, G1 it is just L1.
                bool localExist = false;
                await _formDocSets.LoadData(false, PL_INV_SO_DocType.InvSORepair, true, false);
                for (int i = 0; i < _formDocSets.Count; i++)
                {
                    if (!_formDocSets[i].GlobalDoc)
                    {
                        DocumentFormList.Add(_formDocSets[i].Name);

                        if (_formDocSets[i].Type == PL_INV_SO_DocType.InvSORepair && _formDocSets[i].DocDefault)
                        {
                            // _fHQDefault holds the position in DocumentFormList, not in
                            // _formDocSets, of the last default repair-type form added. A default
                            // added second gives 1.
                            _fHQDefault = DocumentFormList.Count - 1;
                        }

                        if (!localExist)
                        {
                            localExist = true;
                        }
                    }
                    else if (_formDocSets[i].GlobalDoc && !localExist)
                    { 
                        DocumentFormList.Add(_formDocSets[i].Name);

                        if (_formDocSets[i].Type == PL_INV_SO_DocType.InvSORepair && _formDocSets[i].DocDefault)
                        {
                            _fHQDefault = DocumentFormList.Count - 1;
                        }
                    }
                }

                // With no forms, both form controls are hidden and _isDocFormDefault is set so the
                // default form is used instead.
                if (DocumentFormList.Count == 0)
                {
                    IsDocumentFormVisible = false;
                    IsDocumentFormComboBoxVisible = false;
                    _isDocFormDefault = true;
                }
                else
                {
                    IsDocumentFormVisible = true;
                    IsDocumentFormComboBoxVisible = true;
                    // The selection is set to the default's index as text, e.g. index 1 becomes
                    // "1".
                    SelectedDocumentForm = _fHQDefault.ToString();
                }

                #endregion

                IsDeliverMethodEnabled = CommonProperties.PL_oCurrentUser.AREditDeliveryMethod;

                // This command is created only when the load reaches this point, so it is null
                // before then, and it stays null if an earlier step throws.
                OpenCRMCommand = new RelayCommand(OpenCRMClick);

            }
            catch (Exception ex)
            {
                // Any failure skips the rest of the try block, but the copy count, ClearForm and
                // the weight switch below still run.
                ErrorDialog.ShowDialog(ex, false);
            }

            // Outside the hybrid application the number of sales copies is fixed at 5; otherwise
            // it comes from the user's settings.
            if (!SystemVariables.IsHybridApplication)
            {
                NoOfSalesCopy = 5;

            }
            else
            {
                NoOfSalesCopy = mSysVariables.PL_UserSettings.NoSalesCopies;
            }
            

            // The form is cleared only after all lookups are loaded, or after the load has failed,
            // so the cleared state can use whatever defaults were set.
            await ClearForm(true);

            // This reads _defaultOptions, which is set only when GetDefaultNotesOptions completed
            // in the try block. When processing documents are not activated, the weight and
            // volumetric controls are disabled.
            if (_defaultOptions != null && !_defaultOptions.ActivateProcessingDoc)
            {
                IsWeightBtnEnabled = false;
                IsWeightEnabled = false;
                IsVolumetricEnabled = false;
            }

           
        }
    }
}
