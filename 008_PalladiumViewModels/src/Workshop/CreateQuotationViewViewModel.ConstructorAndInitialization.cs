/*
 * Sets up the workshop document screen, which handles a quote, a process job or an invoice job
 * depending on the transaction type it is given. The constructor fixes the type, sets the labels
 * and column visibility for that type, and creates the repositories and commands. It then starts a
 * set of async void loaders (options, technicians, serviceable items, document numbering,
 * payments). Those loaders are not awaited, so each one fills its fields after its database call
 * returns. When a document number and a positive revision are supplied, InitializeData clears the
 * form and opens that document under the current type.
 */
using DevExpress.Xpf.Core.Native;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using Palladium.Common;
using Palladium.Common.Constants;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using Palladium.Entities.AccountsPayable;
using Palladium.Entities.AccountsReceivable;
using Palladium.ViewModels.AccountsReceivable;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.Home;
using NorreLio.Palladium.Common.Settings;
using NorreLio.Palladium.Common.Tax;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows;
using Excel = DevExpress.Spreadsheet;

namespace Palladium.ViewModels.Workshop
{
    public partial class CreateQuotationViewViewModel : BaseViewModel
    {
        #region methods

        /// <summary>
        /// Opens an existing document into the form. It runs only when the DocNumber property is
        /// non-null and revisionNo is above zero; the check reads the property, not docNo. With
        /// revision 0 it does nothing and the blank form stays.
        /// </summary>
        private async void InitializeData(string docNo = "", int revisionNo = 0)
        {
            try
            {
                // The summary is cleared before ClearForm so that no totals from a previous
                // document survive if the clear is refused.
                if (DocNumber != null && revisionNo > 0)
                {
                    ClearSummary();
                    var isReady = await ClearForm(false);
                    // A false result from ClearForm stops the load, so no document is opened over
                    // a form that was not reset.
                    if (!isReady)
                    {
                        return;
                    }
                    ClearPartNumbers();
                    // Only the loader for the current transaction type runs. Any other type loads
                    // nothing, but attached files are still set and the form is still locked.
                    switch (_transactionType)
                    {
                        case WSTransactionType.Quote:
                            LoadQuotation(docNo, revisionNo, false); break;
                        case WSTransactionType.ProcessJob:
                            LoadProcessJob(docNo, revisionNo); break;
                        case WSTransactionType.InvoiceJob:
                            LoadInvoiceJob(docNo, revisionNo, false); break;
                    }
                    // Attachments are keyed by the per-instance _tempGuid created in the
                    // constructor, so that value must exist before this call.
                    SetAttachedFiles(_tempGuid);
                    LockDownAfterOpen();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Fills the tender list and picks the starting payment method. The choice depends on
        /// _defaultOptions.InvRec and on _salesPayViaReplace, which the constructor sets before it
        /// calls this method. For non-hybrid runs that value is "On Account".
        /// </summary>
        private async void SetPaymentDetails()
        {
            try
            {
                var paymentlist = await _commonAccessDB.GetTenderTypes();
                PaymentList = new ObservableCollection<TenderTypesEntity>(paymentlist);

                // OnAccount becomes the name of the last tender type flagged as an account. Only
                // that name is kept, and it replaces the "On Account" default set on the field;
                // with no account tender the default stays.
                OnAccount = PaymentList.Where(p => p.IsAccount == true).LastOrDefault()?.Name ?? OnAccount;
                // The first tender is the provisional choice. If the tender list is empty,
                // FirstOrDefault returns null and the method leaves through the catch at this
                // line, so the later steps do not run.
                SelectedPayment = PaymentList.FirstOrDefault().Name;

                // Voucher integration settings are loaded only while integration is on. Each
                // stored field is decrypted in place with the airtime key, so _airInfo holds plain
                // values after this block.
                if (!SystemVariables.PL_VoucherIntegrationDisabled)
                {
                    _airInfo = await _commonAccessDB.GetAirInformation();
                    _airInfo.AirURL = EncryptionHelper.DecryptString(_airInfo.AirURL, SystemVariables.PL_EncryptKeyAirtime);
                    _airInfo.AirAccNo = EncryptionHelper.DecryptString(_airInfo.AirAccNo, SystemVariables.PL_EncryptKeyAirtime);
                    _airInfo.AirUsername = EncryptionHelper.DecryptString(_airInfo.AirUsername, SystemVariables.PL_EncryptKeyAirtime);
                    _airInfo.AirPassword = EncryptionHelper.DecryptString(_airInfo.AirPassword, SystemVariables.PL_EncryptKeyAirtime);
                    _airInfo.AirKey = EncryptionHelper.DecryptString(_airInfo.AirKey, SystemVariables.PL_EncryptKeyAirtime);
                }

                if (_defaultOptions.InvRec)
                {
                    // This lookup matches the literal tender name "On Account", not the OnAccount
                    // field, which may have been replaced by an account tender's name above.
                    var onAccount = PaymentList.Where(p => p.Name == "On Account").FirstOrDefault();
                    // For split and installment sales, the account tender named by OnAccount is
                    // chosen if it is in the list; otherwise no payment is selected. For example,
                    // with OnAccount set to "Store Account" and that tender present,
                    // SelectedPayment becomes "Store Account".
                    if (_salesPayViaReplace == SystemVariables.SalesPaySplitPayment || _salesPayViaReplace == SystemVariables.SalesPayInstallmentSales)
                    {
                        SelectedPayment = (PaymentList.Any(p => p.Name == OnAccount)) ? OnAccount : null;
                    }
                    else
                    {
                        SelectedPayment = onAccount?.Name;
                    }
                }
                else
                {
                    // When InvRec is off, the account tender is selected, or null if none matches,
                    // and payment choice and the payment tool are both switched off, so the user
                    // cannot change it.
                    SelectedPayment = PaymentList.Where(p => p.Name == OnAccount).FirstOrDefault()?.Name;
                    IsPaymentEnabled = false;
                    IsToolPaymentVisible = false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Handler for the clear-form command. It passes false to ClearForm, the same flag
        /// InitializeData uses, and ignores the bool that ClearForm returns.
        /// </summary>
        private async void NewButtonClick()
        {
            try
            {
                await ClearForm(false);
            }
            catch (Exception)
            {

                throw;
            }
        }

        /// <summary>
        /// Maps the document type text to a display colour. Matching is case-insensitive and
        /// ignores surrounding spaces, so " process job" gives Blue. Any unmatched text gives
        /// DarkGray.
        /// </summary>
        public void SetForeColor()
        {
            switch (DocumentType.ToUpper().Trim())
            {
                case "QUOTE": DocumentTypeForeColor = "Green"; break;
                case "PROCESS JOB": DocumentTypeForeColor = "Blue"; break;
                case "INVOICE JOB": DocumentTypeForeColor= "Black"; break;
                default: DocumentTypeForeColor = "DarkGray"; break;
            }
        }

        /// <summary>
        /// Sets the window title, document number label, column visibility and colour for the
        /// transaction type. Quote shows the salesperson and hides the job and technician columns.
        /// Process job shows the job qty column, the issue-work button and the technician. Invoice
        /// job shows the invoiced and used qty columns, bins and the journal, and relabels the qty
        /// column "Used".
        /// </summary>
        private void SetDocNumberLabel()
        {
            try
            {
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
                        IsJournalVisible = false;
                        LabelOfJobOrActualQty = "Job";
                        DocumentTypeForeColor = "Green";
                        IsVisibleBinColumn = false;
                        break;
                    case WSTransactionType.ProcessJob:
                        WindowTitle = SystemVariables.ProcessJobTitle;
                        DocNumberLabel = SystemVariables.DocNumberForProcess;
                        IsConvertVisible = true;
                        IsVisibleIssueWorkBtn = true;
                        IsVisibleJobQtyCol = true;
                        IsVisibleInvoicedQtyCol = false;
                        IsVisibleUsedQtyCol = false;
                        IsVisibleTechnician = true;
                        IsVisibleSalesPerson = false;
                        IsJournalVisible = false;
                        LabelOfJobOrActualQty = "Job";
                        DocumentTypeForeColor = "Blue";
                        IsVisibleBinColumn = false;
                        break;
                    case WSTransactionType.InvoiceJob:
                        WindowTitle = SystemVariables.InvoiceJobTitle;
                        DocNumberLabel = SystemVariables.DocNumberForInvoice;
                        IsConvertVisible = true;
                        IsVisibleIssueWorkBtn = false;
                        IsVisibleJobQtyCol = false;
                        IsVisibleInvoicedQtyCol = true;
                        IsVisibleUsedQtyCol = true;
                        IsVisibleTechnician = true;
                        IsVisibleSalesPerson = true;
                        IsJournalVisible = true;
                        LabelOfJobOrActualQty = "Used";
                        DocumentTypeForeColor = "Black";
                        IsVisibleBinColumn = true;
                        break;
                    // The fallback repeats the Quote layout but leaves DocumentTypeForeColor
                    // unchanged.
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
                        IsJournalVisible = false;
                        LabelOfJobOrActualQty = "Job";
                        IsVisibleBinColumn = false;
                        break;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Loads the default options into _defaultOptions. Other code reads flags from it (InvRec,
        /// ReqRec, ActivateProcessingDocument), but because this method is not awaited, the field
        /// is filled only once the database call returns.
        /// </summary>
        private async void GetDefaultOpetions()
        {
            try
            {
                _defaultOptions = await _commonAccessDB.GetDefaultNotes();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Loads technician names and puts "- None -" at index 0, so the list is never empty after
        /// a successful load and the default selection is always that placeholder.
        /// </summary>
        private async void LoadTechnicians()
        {
            try
            {
                var technicianlist = await _createQuotationDB.GetTechnicians();
                TechnicianList = new List<string>(technicianlist);
                TechnicianList.Insert(0, "- None -");

                if (TechnicianList != null && TechnicianList.Count > 0)
                {
                    SelectedTechnician = TechnicianList[0];
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Builds a numbering request for the current type from _nextDocNumber and asks
        /// CommonFunctions for the formatted number. addIncrement is passed straight through to
        /// that call. The returned list carries the number at index 0 and, when it has exactly two
        /// entries, the document type at index 1, which updates DocumentType.
        /// </summary>
        private string GetNextDocNumber(long addIncrement = 0)
        {
            try
            {
                SalesHelperEntity objSales = new SalesHelperEntity();

                // For an unmatched transaction type, objSales keeps its default values when it is
                // passed on.
                switch (_transactionType)
                {
                    case WSTransactionType.Quote:
                        objSales.TransactionType = (byte)WSTransactionType.Quote;
                        objSales.NextWQuoteNumber = _nextDocNumber;
                        objSales.DocumentType = SystemVariables.WQuoteNumber;
                        objSales.WQuoteNumber = SystemVariables.WQuoteNumber.ToUpper();
                        objSales.WQNumber = string.Empty;
                        break;
                    case WSTransactionType.ProcessJob:
                        objSales.TransactionType = (byte)WSTransactionType.ProcessJob;
                        objSales.NextProcessJobNumber = _nextDocNumber;
                        objSales.DocumentType = SystemVariables.WProcessJobNumber;
                        objSales.ProcessJobNumber = SystemVariables.WProcessJobNumber.ToUpper();
                        objSales.PJBNumber = string.Empty;
                        break;
                    case WSTransactionType.InvoiceJob:
                        objSales.TransactionType = (byte)WSTransactionType.InvoiceJob;
                        objSales.NextInvoiceJobNumber = _nextDocNumber;
                        objSales.DocumentType = SystemVariables.WInvoiceJobNumber;
                        objSales.InvoiceJobNumber = SystemVariables.WInvoiceJobNumber.ToUpper();
                        objSales.IJBNumber = string.Empty;
                        break;
                }

                ArrayList arrDocNumber = CommonFunctions.GetNextDocNumberWorkshop(objSales, addIncrement);
                if (arrDocNumber != null && arrDocNumber.Count == 2)
                {
                    DocumentType = Convert.ToString(arrDocNumber[1]);
                }

                // A null list fails at this index and goes to the catch, so the caller receives an
                // empty string after the error dialog.
                return Convert.ToString(arrDocNumber[0]);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            return string.Empty;
        }

        /// <summary>
        /// Loads the lookups and flags the form needs, in order: status types, default
        /// salespersons, salespersons, the next document number, then the connection and tax codes.
        /// After that come delivery methods, revision details, option-driven enable flags, the
        /// user's margin permission, serial or lot visibility for invoice jobs, and the
        /// negative-inventory company option.
        /// </summary>
        private async void GetNextDocNumbersWorkshop()
        {
            try
            {
                var statustypecodes =  await _salesDB.GetStatusTypeCode();
                StatusTypeList = new List<string>(statustypecodes);
                _defaultSalesPersons = await _salesDB.GetDefaultSalesPersonAndDepartment();
                await GetSalesPersons();

                //call function to get document specifis number
                GetTypeWiseDocNumber();

                GetConnection();

                // TaxCodes is built on the connection opened by GetConnection just above, so the
                // two calls must stay in this order.
                TaxCodes = new clTaxCodes(modTxFunctions.PL_TaxType.SalesTax, ref connect);

                await PopulateCustomerDeliveryMethods();

                IsDeliverMethodEnabled = CommonProperties.PL_oCurrentUser.AREditDeliveryMethod;

                GetRevisionDetails();

                // With processing documents inactive, the weight button and the weight and
                // volumetric fields are all disabled.
                if (!_defaultOptions.ActivateProcessingDocument)
                {
                    IsWeightBtnEnabled = false;
                    IsWeightEnabled = false;
                    IsVolumetricEnabled = false;
                }

                // Margin columns and totals follow the current user's permission to view margin
                // percentage. A null permission value counts as false.
                if (CommonProperties.PL_oCurrentUser.WSViewMarginPercentage == true)
                {
                    IsMarginGridColShow = true;
                    IsMarginTotalVisible = true;
                }
                else
                {
                    IsMarginGridColShow = false;
                    IsMarginTotalVisible = false;
                }

                // Serial and lot controls appear only for invoice jobs, and only when the count
                // for order sales is above zero.
                if (_transactionType == WSTransactionType.InvoiceJob)
                {
                    int intSerialLotItems = await _salesDB.GetSerialLotTypes(ARSalesType.Order);
                    IsSerialOrLotVisible = (intSerialLotItems > 0) ? true : false;
                }

                // This replaces the default of true with the company's negative-inventory setting
                // once it is loaded.
                _isAllowNegInv = await new SalesDB().GetNegInvFromCompanyOption();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Reads the last-used counters and copies the one for the current type into _nextDocNumber
        /// before GetNextDocNumber reads it. For an unmatched type, _nextDocNumber keeps its old
        /// value.
        /// </summary>
        private async void GetTypeWiseDocNumber()
        {
            try
            {
                LastIDEntity objLastID = await _createQuotationDB.GetNextDocNumberNumber();

                switch (_transactionType)
                {
                    case (WSTransactionType.Quote):
                        _nextDocNumber = objLastID.WQNumber; break;
                    case (WSTransactionType.ProcessJob):
                        _nextDocNumber = objLastID.PJBNumber; break;
                    case (WSTransactionType.InvoiceJob):
                        _nextDocNumber = objLastID.IJBNumber; break;

                }

                DocNumber = GetNextDocNumber();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Loads serviceable items, keeps the full entities in _serviceableItemsEntity for later
        /// lookup, and exposes only their names as the code list. The flag is raised only after the
        /// list is in place.
        /// </summary>
        private async void LoadServiceableItemCodeList()
        {
            try
            {
                _serviceableItemsEntity = new ObservableCollection<ServiceableItemsEntity>();
                var items = await _createQuotationDB.GetServiceableItems();
                _serviceableItemsEntity = new ObservableCollection<ServiceableItemsEntity>(items);

                ServiceableItemCodeList = new ObservableCollection<string>(_serviceableItemsEntity.Select(x => x.ServiceableItemName).ToList());
                _isAutoCompleteServiceableItemType = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Resets _jobTemplateMasterEntity to empty, then loads templates for the selected
        /// serviceable item. With no selection, JobTemplateCodeList keeps its previous contents and
        /// the flag is not set.
        /// </summary>
        private async void LoadJobTemplateCodeList()
        {
            try
            {
                _jobTemplateMasterEntity = new ObservableCollection<JobTemplateEntity>();
                if (!string.IsNullOrEmpty(SelectedServiceableItemCode))
                {
                    var items = await _createQuotationDB.GetJobTemplatesFromServiceableItem(SelectedServiceableItemCode);
                    JobTemplateCodeList = new ObservableCollection<JobTemplateEntity>(items);

                    _isAutoCompleteServiceableItemType = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion

        #region declaration

        WorkshopDocRefChgViewModel _workshopDocRefChgViewModel = new WorkshopDocRefChgViewModel();
        private string _usedQtyTooltipText = string.Empty;

        private List<SerialNumberAdjustEntity> _serialNumberAdjusts = new List<SerialNumberAdjustEntity>();

        private List<JournalIdEntity> _journalId = new List<JournalIdEntity>();
        public string DocNumberForNavigate = string.Empty;

        private bool _isPreviewEnabled = true;
        private bool _isConvertVisible = true;
        private bool _isConvertEnabled = true;


        /// <summary>
        /// Holds five summary amounts, indexed 0 to 4.
        /// </summary>
        private decimal[] _summaryAmount = new decimal[5];
        /// <summary>
        /// The constructor seeds this list with one blank part entry (empty strings, zero weight
        /// and volume), so it starts with one item.
        /// </summary>
        private List<ItemWeightListEntity> _lstPartNumbers = new List<ItemWeightListEntity>();

        private bool _isAvailableCreditEnabled = true;
        private bool _isSalesPersonEnabled = true;
        private bool _isDepartmentEnabled = true;
        private bool _isTechnicianEnabled = true;
        private bool _isTermsEnabled = true;
        private bool _isMenuStrip1Enabled = true;
        private bool _isToolStrip1Enabled = true;
        private bool _isRecordEnabled = true;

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
        /// Default name of the account tender. SetPaymentDetails replaces it with the name of the
        /// last tender flagged as an account, when one exists.
        /// </summary>
        public string OnAccount = "On Account";

        PaymentPlanDepositViewModel _paymentPlanDepositViewModel = new PaymentPlanDepositViewModel(false);

        string _customerDefaultTenderType = "Cash";
        private bool _isStatusTypeEnabled = true;

        private List<InvExtBinEntity> _listInvBinExt = new List<InvExtBinEntity>();
        private List<InvExtBinEntity> _listInvBinExtTemp = new List<InvExtBinEntity>();
        private List<InvExtBinEntity> _listInvBinExtRowid = new List<InvExtBinEntity>();
        /// <summary>
        /// Starts as true; GetNextDocNumbersWorkshop replaces it with the company's option once
        /// loaded.
        /// </summary>
        private bool _isAllowNegInv = true;

        public RequisitionHelperEntity RequisitionHelperEntityFromIR = new RequisitionHelperEntity();
        private string _quoteDocID = string.Empty;
        #endregion

        #region constructor

        /// <summary>
        /// Creates the screen for one transaction type. interestOrCyclingBilling sets whether
        /// required fields are skipped, and DocNumber with revisionNumber select an existing
        /// document to open. The parameter DocNumber shadows the property of the same name inside
        /// this constructor.
        /// </summary>
        public CreateQuotationViewViewModel(WSTransactionType transType, bool interestOrCyclingBilling = false, string DocNumber = "", int revisionNumber = 0)
        {
            _transactionType = transType;
            // _transactionType must be set before this call, because the labels and visibility
            // chosen there depend on it.
            SetDocNumberLabel();
            ProcessDocDTEntities = new ObservableCollection<SalesEntity>();
            // The document grid starts with one blank line.
            ProcessDocDTEntities.Add(new SalesEntity());
            ServiceableItemCodeList = new ObservableCollection<string>();
            JobTemplateCodeList = new ObservableCollection<JobTemplateEntity>();
            _createQuotationDB = new CreateQuotationDB();
            _commonAccessDB = new CommonAccessDB();
            _serviceableItemsDB = new ServiceableItemsDB();
            _workshopDocPickerDB = new WorkshopDocPickerDB();
            _jobTemplateDB = new JobTemplateDB();
            _salesDB = new SalesDB();
            _salesPricePickerDB = new SalesPricePickerDB();
            _inventoryRequisitionDB = new InventoryRequisitionDB();
            _contractBillingDB = new ContractBillingDB();
            _deliveryCostList = new List<DeliveryCostsEntity>();
            CustomerExemptions = new clTaxExemptions();
            _deliveryCostViewModel = new DeliveryCostsViewModel();
            InternalAssetInfo = new ServiceableItemsEntity();

            SelectedTabPage = new DevExpress.Xpf.Core.DXTabItem();
            SelectedTabPage.Name = "tpgInventory";

            FileCount = 0;

            // Each type total starts as the home currency symbol followed by " 0.00", for example
            // "R 0.00" if the symbol is "R".
            InventoryTypeTotal = SystemVariables.PL_HomeCurrencySymbol + " 0.00";
            LabourTypeTotal = SystemVariables.PL_HomeCurrencySymbol + " 0.00";
            BuyoutTypeTotal = SystemVariables.PL_HomeCurrencySymbol + " 0.00";
            RecoveryTypeTotal = SystemVariables.PL_HomeCurrencySymbol + " 0.00";

            SummaryOfWorshop = new SummaryOfWorshopEntityNew();

            #region commands
            OpenUserFormCommand = new RelayCommand(OpenUserForm);

            // The serviceable item picker command and the workshop picker command below both run
            // OpenWorkshopPicker.
            OpenServiceableItemPickerCommand = new RelayCommand(OpenWorkshopPicker);

            PickInventoryItemCommand = new RelayCommand(PickInventory);

            DeleteLineCommand = new RelayCommand(DeleteRowToolStripMenuItemClick);

            TaxCodeClickCommand = new RelayCommand(TaxCodeClick);

            OpenCustomerPickerCommand = new RelayCommand<bool>(OpenCustomerPicker);

            CellValueChangedCommand = new RelayCommand(CellValueChanged);

            OpenAccountBalanceCommand = new RelayCommand(OpenAccountBalance);

            OpenOrdersCommand = new RelayCommand(OpenOrders);

            OpenQuotesCommand = new RelayCommand(OpenQuotes);

            OpenAvailableCreditCommand = new RelayCommand(OpenAvailableCredit);

            OpenFileBrowserCommand = new RelayCommand(OpenFileBrowser);

            ClearFormCommand = new RelayCommand(NewButtonClick);

            OpenWorkshopPickerCommand = new RelayCommand(OpenWorkshopPicker);

            OpenWorkshopPickerQuotationCommand = new RelayCommand(OpenWorkshopPickerQuotation);

            PreviousDocNumberCommand = new RelayCommand(NavigatePreviousDocNumber);
            NextDocNumberCommand = new RelayCommand(NavigateNextDocNumber);
            AdjustClickCommand = new RelayCommand(AdjustClick);
            SameAsOwnerClickCommand = new RelayCommand(SameAsOwnerClick);

            NewLineAddCommand = new RelayCommand(InsertRowAboveToolStripMenuItem);

            OpenViewImagesCommand = new RelayCommand(OpenViewImages);

            OpenItemImportCommand = new RelayCommand(OpenItemImport);

            BuyoutCostCommand = new RelayCommand(BuyoutCost);

            RecordClickCommand = new RelayCommand(FileRecord);
            OpenItemWeightCommand = new RelayCommand(OpenItemWeight);

            ExchangeRateCommand = new RelayCommand(ExchangeRateClick);
            DeliveryCostCommand = new RelayCommand(CalculateDeliveryCost);

            RemoveFileDocumentClickCommand = new RelayCommand(RemoveFileDocumentClick);

            IssueWorkCommand = new RelayCommand(IssueWorkClick);
            ConvertDocumentClickCommand = new RelayCommand(ConvertDocumentClick);

            SplitPaymentButtonClickCommand = new RelayCommand(SplitPaymentButtonClick);

            ReceiptAccountChangeButtonClickCommand = new RelayCommand(ReceiptAccountChangeButtonClick);

            OpenPriceStockCheckCommand = new RelayCommand(OpenPriceStockCheck);

            ViewJournalEntryClickCommand = new RelayCommand(ViewJournalEntryClick);

            DocumentInfoCommand = new RelayCommand(DocumentInfo);

            RowColChangeCommand = new RelayCommand(RowColChange);

            PrintCommand = new RelayCommand(PrintData);

            PreviewCommand = new RelayCommand(PreviewData);
            CloseFormCommand = new RelayCommand(CloseForm);
            #endregion

            ItemWeightListEntity emptyPartNumber = new ItemWeightListEntity();
            emptyPartNumber.PartNumber = string.Empty;
            emptyPartNumber.PartDescription = string.Empty;
            emptyPartNumber.Weight = decimal.Zero;
            emptyPartNumber.Volumetric = decimal.Zero;
            emptyPartNumber.Unit = string.Empty;
            _lstPartNumbers.Add(emptyPartNumber);

            // The loader calls that follow are async void. Each one runs until its first await and
            // then returns, so the constructor goes on before their results arrive.
            IsEnabledSIPicker = true;
            IsVisibleInternalAssetLabel = false;
            GetDefaultOpetions();
            LoadTechnicians();
            LoadServiceableItemCodeList();
            LoadJobTemplateCodeList();
            // The GUID is created here, before InitializeData, which uses it to look up attached
            // files.
            _tempGuid = System.Guid.NewGuid().ToString();
            GetNextDocNumbersWorkshop();
            SetAllFieldsEnableStat(false);
            // Outside the hybrid host, fixed session and year dates, the default location
            // "DEFAULT" and "On Account" as the payment route are used. Inside it, the picker
            // range runs from one month before the session date to the current year end, and the
            // location and payment route come from the user's settings.
            if (!SystemVariables.IsHybridApplication)
            {
                mSysVariables.dteSessionDate = new DateTime(2017, 2, 28);
                mSysVariables.dteCurrentYearEnds = new DateTime(2017, 2, 28);
                mSysVariables.dteEarliestAllowed = new DateTime(2017, 2, 25);
                mSysVariables.dteMaximumAllowed = new DateTime(2017, 2, 28);
                mSysVariables.dteCurrentYearBegan = new DateTime(2016, 3, 1);
                PickerStartDate = new DateTime(2017, 1, 28);
                PickerEndDate = new DateTime(2017, 2, 28);
                DefaultInvLocation = "DEFAULT";
                _salesPayViaReplace = "On Account";

            }
            else
            {
                PickerStartDate = mSysVariables.dteSessionDate.AddMonths(-1);
                PickerEndDate = mSysVariables.dteCurrentYearEnds;
                DefaultInvLocation = CommonProperties.PL_oCurrentUser.DefaultInvLocation;
                _salesPayViaReplace = mSysVariables.PL_UserSettings.SalesPayVia;
            }

            // RequiredDate is the session date plus ReqRec days from the default options. For
            // example, with ReqRec 7 it falls one week after DocumentDate; if the options have not
            // loaded yet, the value read is whatever _defaultOptions currently holds.
            DocumentDate = mSysVariables.dteSessionDate;
            RequiredDate = mSysVariables.dteSessionDate.AddDays(_defaultOptions.ReqRec);

            SetAllowEditing(false);

            // Payment details matter only for invoice jobs. They are loaded after
            // _salesPayViaReplace is set above, because SetPaymentDetails reads it.
            if (_transactionType == WSTransactionType.InvoiceJob)
            {
                SetPaymentDetails();

            }

            if (_transactionType == WSTransactionType.InvoiceJob)
            {
                IsToolPaymentVisible = true;
            }
            else
            {
                IsToolPaymentVisible = false;
            }

            // The flag is set before ClearForm and InitializeData run, so both already see it.
            _isSkipRequiredFields = interestOrCyclingBilling;
            // The form is cleared with true, the opposite flag from the one InitializeData and the
            // clear command pass; its result is not awaited. InitializeData then loads the
            // requested document, if one was given.
            ClearForm(true);
            InitializeData(DocNumber, revisionNumber);
        }

        #endregion
    }
}
