/*
 * Lists contract billing records whose next invoice falls in a chosen date range and contract
 * type, and lets the user tick them, with warnings about the year end and occurrence limits. It
 * then turns a ticked contract into a sales invoice. The constructor builds the data access
 * objects and commands, sets default dates and starts loading contract types. RefreshForm, reached
 * from the contract type and search text setters and from GetDataCommand, replaces the grid rows.
 * ProcessInvoice collects the ticked rows into processContractSelectedList on its first run, fills
 * a new SalesViewModel from the contract at index loopcount, recalculates lines and tax, files,
 * prints or emails it, and stores the next invoice date from GetNextInvoiceDate. The execute,
 * loopcount and selected list fields carry state between ProcessInvoice calls, and three events
 * hand the built invoice to the view or ask it to close.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Globalization;
using System.Linq;
using System.Windows;
using DevExpress.Xpf.Grid;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Common.Helpers;
using Palladium.Entities;
using Palladium.Common.Shared;
using Palladium.Common.Enums;
using System.Windows.Forms;
using Palladium.Common;
using System.Threading.Tasks;
using NorreLio.Palladium.Common.Tax;


namespace Palladium.ViewModels.AccountsReceivable
{
    public class ProcessContractBillingViewModel : BaseViewModel
    {
        #region Private Variables

        /// <summary>
        /// Together with _nextInvoiceDateTo, bounds the next invoice date filter sent to
        /// GetContractData; while both still hold DateTime.MinValue, as before Load runs,
        /// RefreshForm fetches nothing.
        /// </summary>
        private DateTime _nextInvoiceDateFrom;
        private DateTime _nextInvoiceDateTo;
        /// <summary>
        /// Holds the combo box choice; once ContractTypeList is loaded, the placeholder
        /// "--Select--" is swapped for an empty string before it reaches the query.
        /// </summary>
        private string _selectedContractType;
        private List<string> _contractTypeList;
        /// <summary>
        /// Grid rows; RefreshForm replaces the whole collection rather than editing it, so ticks
        /// and the current row from a previous load do not carry over.
        /// </summary>
        private ObservableCollection<ProcessContractBillingEntity> _processContractBillingEntities;
        private ProcessContractBillingDB _processContractBillingDB;
        private CommonAccessDB _commonAccessDB;
        /// <summary>
        /// The row the grid last reported as current; ItemChecked validates it, and CheckAllClick
        /// moves it through every row in turn so it ends on the last one.
        /// </summary>
        private ProcessContractBillingEntity _selectedProcessContractBilling;
        #endregion

        #region Public Variables
        /// <summary>
        /// Starts as the time of construction but is overwritten with the new invoice's
        /// DocumentDate in ProcessInvoice, and that value is the base for the next invoice date
        /// saved for the contract.
        /// </summary>
        public DateTime processDate = System.DateTime.Now;
        /// <summary>
        /// Filled with the ticked rows only on a ProcessInvoice call where execute is false;
        /// nothing in this class clears it, so later calls index the same list through loopcount.
        /// </summary>
        public List<ProcessContractBillingEntity> processContractSelectedList = new List<ProcessContractBillingEntity>();
        public string strContractID = "";
        /// <summary>
        /// Cleared by ItemChecked when the chosen row's next invoice date is past
        /// dteCurrentYearEnds.
        /// </summary>
        public bool IsCheckedCheckBox = false;
        /// <summary>
        /// False until the first ProcessInvoice call sets it; while false, ProcessInvoice shows its
        /// start message and collects the ticked rows, and once true both steps are skipped.
        /// </summary>
        public bool execute;
        /// <summary>
        /// Number of ticked rows counted at the moment processContractSelectedList is filled.
        /// </summary>
        public int RowSelectedcount = 0;
        /// <summary>
        /// These three hold the annual increase settings copied from the contract being invoiced;
        /// they drive both the per-line price uplift and the contract update in ProcessInvoice.
        /// </summary>
        public bool isAllowAnnualIncrease;
        public int? contractPriceIncrease;
        public DateTime? increaseStartDate;
        /// <summary>
        /// The header discount amount and percent from the contract, kept so they can be written
        /// back to the invoice after the line recalculation and CalcTotals have run.
        /// </summary>
        public decimal discountAmount = 0;
        public decimal discountPerc = 0;
        public string paymentType;
        /// <summary>
        /// Set to the literal text "NULL" for every contract; being non-empty, it is always copied
        /// to the invoice's AccountNumber.
        /// </summary>
        public string accountNumber;
        /// <summary>
        /// Image count of the last line looked up in ProcessInvoice.
        /// </summary>
        public int countInvImg = 0;
        /// <summary>
        /// Inventory tax exemption names for the line currently being taxed, rebuilt for each line.
        /// </summary>
        public List<string> taxNamesList;
        /// <summary>
        /// Index into processContractSelectedList of the one contract a ProcessInvoice call
        /// invoices; this class only reads it.
        /// </summary>
        public int loopcount = 0;
        private string _searchText = string.Empty;
        private Guid _selectedRowGuid;
        /// <summary>
        /// True only while CheckAllClick is ticking or unticking rows; IsCheckedAll holds the
        /// current toggle state and flips on each call.
        /// </summary>
        public bool IsFromCheckAll;
        public bool IsCheckedAll;
        /// <summary>
        /// Set to true at the start of ProcessInvoice and back to false when it reaches its end or
        /// its outer catch.
        /// </summary>
        private bool _suspendRefresh = false;
        FreehandQuotesDB _freehandQuotesDB;
        SalesDB _salesDB;
        ContractBillingDB _contractBillingDB;

        #endregion

        #region Properties

        public DateTime NextInvoiceDateFrom
        {
            get
            {
                return _nextInvoiceDateFrom;
            }
            set
            {
                _nextInvoiceDateFrom = value;
                RaisePropertyChanged(() => NextInvoiceDateFrom);
            }
        }

        public DateTime NextInvoiceDateTo
        {
            get
            {
                return _nextInvoiceDateTo;
            }
            set
            {
                _nextInvoiceDateTo = value;
                RaisePropertyChanged(() => NextInvoiceDateTo);
            }
        }

        /// <summary>
        /// Only a real change does anything: the new value is announced, then any non-empty value,
        /// the placeholder included, reloads the grid.
        /// </summary>
        public string SelectedContractType
        {
            get
            {
                return _selectedContractType;
            }
            set
            {
                if (value != _selectedContractType)
                {
                    _selectedContractType = value;
                    RaisePropertyChanged(() => SelectedContractType);
                    if (!String.IsNullOrEmpty(SelectedContractType))
                    {
                        RefreshForm(SelectedContractType);
                    }
                }
            }
        }

        public List<string> ContractTypeList
        {
            get
            {
                return _contractTypeList;
            }
            set
            {
                _contractTypeList = value;
                RaisePropertyChanged(() => ContractTypeList);
            }
        }

        public ObservableCollection<ProcessContractBillingEntity> ProcessContractBillingEntities
        {
            get
            {
                return _processContractBillingEntities;
            }
            set
            {
                _processContractBillingEntities = value;
                RaisePropertyChanged(() => ProcessContractBillingEntities);
            }
        }

        public ProcessContractBillingEntity SelectedProcessContractBilling
        {
            get
            {
                return _selectedProcessContractBilling;
            }
            set
            {
                _selectedProcessContractBilling = value;
                RaisePropertyChanged(() => SelectedProcessContractBilling);
            }
        }

        #region New Search Related

        /// <summary>
        /// Every change reloads the grid, but RefreshForm applies the text as a filter only when it
        /// is longer than two characters: "ab" reloads the unfiltered list, "abc" filters.
        /// </summary>
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
                SearchTextChanged();
            }
        }

        #endregion

        #endregion

        #region Commands

        /// <summary>
        /// Bound to the view; the constructor wires GetDataCommand, ItemCheckedCommand,
        /// ProcessInvoicesCommand and CheckAllCommand to the handlers below.
        /// </summary>
        public RelayCommand GetDataCommand { get; set; }

        public RelayCommand ItemCheckedCommand { get; set; }

        public RelayCommand ProcessInvoicesCommand { get; set; }

        public RelayCommand CheckSelectionCommand { get; set; }

        public bool? IsCheckedData { get; set; }

        public RelayCommand CheckAllCommand { get; set; }

        #endregion

        #region Event Handlers

        /// <summary>
        /// Callback shapes for the three events below: close the process screen, open the sales
        /// form with the built invoice, and let the view set up that form before it is filed.
        /// </summary>
        public delegate void DlgtCloseProcessForm();
        public delegate void DlgtOpenSalesForm(SalesViewModel SalesViewModel);
        public delegate void DlgtSalesFormInitialize(SalesViewModel SalesViewModel);

        /// <summary>
        /// Raised at the end of ProcessInvoice with the filled SalesViewModel, after filing and
        /// after any printing or emailing.
        /// </summary>
        public event DlgtOpenSalesForm EventOpenSalesForm;
        /// <summary>
        /// Raised when ProcessInvoice finds no grid rows, or no collected rows to invoice.
        /// </summary>
        public event DlgtCloseProcessForm EventCloseProcessContractForm;
        /// <summary>
        /// Raised just before FileRecordClick, so the view can attach to the SalesViewModel before
        /// the record is filed.
        /// </summary>
        public event DlgtSalesFormInitialize EventSalesFormInitialize;

        #endregion

        #region Constructor

        /// <summary>
        /// Creates every data access object before the commands and the default selection, because
        /// setting SelectedContractType calls RefreshForm, which uses _processContractBillingDB.
        /// </summary>
        public ProcessContractBillingViewModel()
        {
            ProcessContractBillingEntities = new ObservableCollection<ProcessContractBillingEntity>();
            _processContractBillingDB = new ProcessContractBillingDB();
            _freehandQuotesDB = new FreehandQuotesDB();
            _salesDB = new SalesDB();
            _contractBillingDB = new ContractBillingDB();
            _commonAccessDB = new CommonAccessDB();

            GetDataCommand = new RelayCommand(GetData);
            ItemCheckedCommand = new RelayCommand(ItemChecked);
            ProcessInvoicesCommand = new RelayCommand(ProcessInvoice);
            CheckAllCommand = new RelayCommand(CheckAllClick);

            // Load has not run yet and ContractTypeList is still null, so RefreshForm keeps the
            // placeholder text but skips the query, because both dates are still
            // DateTime.MinValue.
            SelectedContractType = "--Select--";
            // Sets the default filter range without a reload, since the date setters only raise
            // change notifications.
            Load();
            // Started without awaiting, so the constructor returns before the contract type list
            // arrives.
            FillContractType();
        }

        /// <summary>
        /// The default range runs from one month before the session date to dteCurrentYearEnds; a
        /// session date on the 15th gives a From date on the 15th of the previous month.
        /// </summary>
        public void Load()
        {
            NextInvoiceDateFrom = Settings.mSysVariables.dteSessionDate.AddMonths(-1);
            NextInvoiceDateTo = Settings.mSysVariables.dteCurrentYearEnds;
        }

        /// <summary>
        /// The placeholder goes in at index 0 after the fetched types, because RefreshForm treats
        /// element 0 as "no type chosen".
        /// </summary>
        private async Task FillContractType()
        {
            var result = await _processContractBillingDB.GetContractTypes();
            ContractTypeList = result.ToList();
            ContractTypeList.Insert(0, "--Select--");
        }

        #endregion

        #region Commands Implementation

        /// <summary>
        /// Handler for GetDataCommand; reloads the grid with the current type, dates and search
        /// text, and reports errors through the error dialog.
        /// </summary>
        private void GetData()
        {
            try
            {
                RefreshForm(SelectedContractType);
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Rebuilds the grid in four steps: it maps the placeholder type to an empty string, turns
        /// on text search when SearchText is longer than two characters, queries GetContractData
        /// with the date range, and gives every returned row a new ID and a delivery method label.
        /// </summary>
        private async void RefreshForm(string selectedContractType)
        {
            Boolean isSearch = false;

            #region change default menu text

            if (ContractTypeList != null)
            {
                // Compares against element 0, which FillContractType sets to the placeholder;
                // before that list loads, the placeholder text is passed through unchanged.
                if (selectedContractType == ContractTypeList.ElementAt(0))
                {
                    selectedContractType = String.Empty;
                }
            }
            #endregion


            #region New Search Related

            if (SearchText != null && SearchText.Length > 2)
            {
                isSearch = true;
            }
            #endregion

            // The query is skipped only when both bounds are DateTime.MinValue; one set bound is
            // enough to run it.
            if (NextInvoiceDateFrom != DateTime.MinValue || NextInvoiceDateTo != DateTime.MinValue)
            {

                var processContractBillings = await _processContractBillingDB.GetContractData(
                    NextInvoiceDateFrom, NextInvoiceDateTo, selectedContractType, isSearch, SearchText);

                // Assigning a new collection raises the property change, so the grid rebinds and
                // earlier ticks are dropped.
                ProcessContractBillingEntities = new ObservableCollection<ProcessContractBillingEntity>(processContractBillings);

                for (int i = 0; i < ProcessContractBillingEntities.Count; i++)
                {
                    // A fresh Guid is assigned on every reload, so a row's ID is not stable
                    // between refreshes.
                    ProcessContractBillingEntities.ElementAt(i).ID = System.Guid.NewGuid();
                    // Delivery method codes: 0 is print, 1 is email, 2 is print and email. Any
                    // other code throws, which stops labelling the remaining rows. ProcessInvoice
                    // reads the same code when delivering.
                    int deliveryMethod = ProcessContractBillingEntities.ElementAt(i).DelMethod;
                    if (deliveryMethod == 0)
                    {
                        ProcessContractBillingEntities.ElementAt(i).DisplayDelMethod = "Print";
                    }
                    else if (deliveryMethod == 1)
                    {
                        ProcessContractBillingEntities.ElementAt(i).DisplayDelMethod = "Email";
                    }
                    else if (deliveryMethod == 2)
                    {
                        ProcessContractBillingEntities.ElementAt(i).DisplayDelMethod = "Print & Email";
                    }
                    else
                    {
                        throw new Palladium.Common.Helpers.ArgumentException(SystemVariables.UnknownDeliveryMethod);
                    }
                }
            }
        }

        /// <summary>
        /// Handler for ItemCheckedCommand, run against SelectedProcessContractBilling. A row whose
        /// next invoice date lies after dteCurrentYearEnds is unticked with a warning, yet the
        /// occurrence check still runs for it. The contract's invoice history is then looked up.
        /// With no history the method stops; otherwise the process count is compared with the limit
        /// of the first invoice's billing type, and a warning is shown when the limit is reached,
        /// leaving the tick in place.
        /// </summary>
        public async void ItemChecked()
        {
            int processCount = 0;
            if (SelectedProcessContractBilling != null)
            {
                if (Convert.ToDateTime(SelectedProcessContractBilling.NextInvoiceDate) > Settings.mSysVariables.dteCurrentYearEnds)
                {
                    // BeginInvoke queues the warning on the UI thread, so it appears after this
                    // handler has moved on and the row is already unticked.
                    System.Windows.Application.Current.Dispatcher.BeginInvoke(new Action(() =>
                    {
                        System.Windows.Forms.MessageBox.Show(SystemVariables.FinancialYearProcessing, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    }));

                    IsCheckedCheckBox = false;
                    SelectedProcessContractBilling.IsRowSelected = false;

                }

                string contractDocID = SelectedProcessContractBilling.ContDocID;
                var oContractBill = new ContractBillEntity();
                oContractBill.ContDocID = contractDocID;
                var result = await _processContractBillingDB.ContractBillingInvoiceSearch(oContractBill);
                List<ContractBillEntity> ContractBillInvoiceEntities = new List<ContractBillEntity>(result);

                if (ContractBillInvoiceEntities.Count > 0)
                {
                    // The count is fetched only when history exists; the return just below ends
                    // the method for a contract with no invoices.
                    processCount = await _commonAccessDB.GetProcessCount(contractDocID);
                }

                if (ContractBillInvoiceEntities.Count == 0)
                {
                    return;
                }

                var contractBillTypes = new ContractBillingTypesEntity();
                contractBillTypes = await _commonAccessDB.GetContractBillTypesData(ContractBillInvoiceEntities.FirstOrDefault().ContBillType);

                // The limit counts as reached when the count equals it: with IsLimitOccurrence set
                // and LimitOccurrenceTimes 12, a process count of 12 warns and 11 does not. A null
                // billing type skips the check.
                if (contractBillTypes != null && (contractBillTypes.IsLimitOccurrence == true && processCount >= contractBillTypes.LimitOccurrenceTimes))
                {
                    System.Windows.Forms.MessageBox.Show(String.Format(SystemVariables.ContractBillingOccurrenceLimit, contractDocID), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                }

            }
        }

        /// <summary>
        /// Handler for ProcessInvoicesCommand; builds and files one invoice per call, for the
        /// contract at index loopcount in processContractSelectedList. It loads the contract bill
        /// headers and collects the ticked rows on the first call. It then fills a new
        /// SalesViewModel from the header, rebuilds its lines and delivery costs from the contract
        /// detail and applies the annual increase. Finally it computes tax per line, files the
        /// record, delivers it by the row's delivery method and stores the next invoice date.
        /// Errors while building clear the sales form; later errors only show the dialog.
        /// </summary>
        public async void ProcessInvoice()
        {
            SalesViewModel salesViewModel = null;

            // listSC is created empty, so the header fetch below runs on every call; later steps
            // find the contract's header in it by ContDocID.
            List<ContractBillEntity> listSC = new List<ContractBillEntity>();
            if (listSC.Count <= 0)
            {
                var results = await _processContractBillingDB.GetContractBillData(true);
                listSC = new List<ContractBillEntity>(results);
            }

            if (!execute)
            {
                System.Windows.Forms.MessageBox.Show(SystemVariables.InvoiceProcessing, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
            }

            try
            {

                clTaxLine line;
                string taxCode = string.Empty;

                _suspendRefresh = true;
                bool sameTaxCodeTop = false;

                // Only the first call gathers ticked rows; execute becomes true right after, so
                // later calls reuse the same list and the same ticks.
                if (!execute)
                {
                    if (ProcessContractBillingEntities == null)
                    {
                        EventCloseProcessContractForm?.Invoke();
                        return;
                    }
                    if (ProcessContractBillingEntities != null)
                    {

                        RowSelectedcount = ProcessContractBillingEntities.Where(x => x.IsRowSelected).Count();

                        foreach (var item in ProcessContractBillingEntities.Where(x => x.IsRowSelected))
                        {
                            processContractSelectedList.Add(item);

                        }
                    }

                }

                execute = true;

                // One contract per call: i is copied from loopcount, and rowId numbers the
                // invoice's sales lines from 1.
                int i = loopcount;
                int rowId = 0;

                try
                {
                    // With no collected rows, the close event is raised and no invoice is built.
                    if (processContractSelectedList == null || processContractSelectedList.Count <= 0)
                    {
                        EventCloseProcessContractForm?.Invoke();
                        return;
                    }

                    // A new normal sales document is created on each call and loaded before any
                    // field is set; the Contains checks below read its sales person, delivery
                    // method, payment and department lists.
                    salesViewModel = new SalesViewModel(ARSalesType.Normal, false, false, false, "");
                    await salesViewModel.Load();
                    // IsLoadingInv stays true while lines are filled and is cleared once totals
                    // and focus are set.
                    salesViewModel.IsLoadingInv = true;

                    // The sales document date becomes processDate, the base for the next invoice
                    // date and for the contract detail update after delivery.
                    processDate = salesViewModel.DocumentDate;

                    salesViewModel.RecurringName = processContractSelectedList.ElementAt(i).CustName;

                    salesViewModel.DocNumber = await salesViewModel.GetNextDocNumber(0);

                    // If no header matches the contract, contractBill is null and the next line
                    // throws; the inner catch then shows the error and clears the sales form.
                    ContractBillEntity contractBill = listSC.Where(x => x.ContDocID == processContractSelectedList.ElementAt(i).ContDocID).FirstOrDefault();

                    isAllowAnnualIncrease = contractBill.AllowAnnualIncrease;
                    contractPriceIncrease = contractBill.ContractPriceIncrease;

                    if (contractBill.IncreaseStartDate != null)
                    {
                        increaseStartDate = contractBill.IncreaseStartDate;
                    }
                    else
                    {
                        increaseStartDate = null;
                    }

                    salesViewModel.CustName = contractBill.CustName;
                    salesViewModel.CustDesc = contractBill.ContractTo;
                    salesViewModel.ShipDescription = contractBill.ShipTo;
                    salesViewModel.Reference = contractBill.Reference;
                    // For a foreign contract, the amounts ending in F fill the totals and discount
                    // instead of the base amounts; isForeign below also picks the delivery cost
                    // field.
                    salesViewModel.SubTotal = contractBill.IsForeign ? contractBill.SubF : contractBill.SubTotal;
                    salesViewModel.VAT = contractBill.IsForeign ? contractBill.VATF : (Decimal)contractBill.VAT;
                    salesViewModel.Total = contractBill.IsForeign ? contractBill.TotalF : (Decimal)contractBill.Total;
                    salesViewModel.Discount = contractBill.IsForeign ? contractBill.DiscAmtF : contractBill.DiscAmt;
                    // Kept so the discount can be put back after CalcTotals at the end of line
                    // building.
                    discountAmount = contractBill.IsForeign ? contractBill.DiscAmtF : contractBill.DiscAmt;
                    salesViewModel.Notes = contractBill.Notes;
                    paymentType = contractBill.PaidBy;
                    accountNumber = "NULL";
                    if (!String.IsNullOrEmpty(contractBill.SalesName))
                    {
                        // The sales person, delivery method and payment are copied only when the
                        // sales form offers the same value; otherwise they are left null.
                        salesViewModel.SelectedSalesPerson = salesViewModel.SalesPersonsList.Contains(contractBill.SalesName) ? contractBill.SalesName : null;
                    }

                    salesViewModel.AdditionalInfo = contractBill.AddInfo;
                    salesViewModel.DiscountPercent = contractBill.DiscPerc;
                    discountPerc = contractBill.DiscPerc;
                    salesViewModel.ExchangeValue = contractBill.Exchange;
                    salesViewModel.DeliveryCost = contractBill.DeliveryCost;
                    salesViewModel.Weight = contractBill.TotalWeight;
                    salesViewModel.Volumetric = contractBill.TotalVolWeight;
                    bool isForeign = contractBill.IsForeign;
                    salesViewModel.SelectedDeliveryMethod = salesViewModel.DeliveryMethodList.Contains(contractBill.DelMethodCode) ? contractBill.DelMethodCode : null;
                    // Documents attached to the contract are found by its ContDocID and saved
                    // against the new invoice number, then attached on the sales form.
                    var documentEntity = new DocumentEntity();
                    documentEntity.DocumentNumber = processContractSelectedList.ElementAt(i).ContDocID;

                    var result = await _freehandQuotesDB.DocumentsSearch(documentEntity);
                    List<DocumentEntity> documentEntities = new List<DocumentEntity>(result);
                    await _salesDB.SaveDocumentData(documentEntities, salesViewModel.DocNumber);
                    salesViewModel.SetAttachedFiles(processContractSelectedList.ElementAt(i).ContDocID);

                    salesViewModel.SelectedPayment = salesViewModel.PaymentList.Any(p => p.Name == paymentType) ? paymentType : null;
                    if (!String.IsNullOrEmpty(accountNumber))
                    {
                        salesViewModel.AccountNumber = accountNumber;
                    }
                    // The account description is fetched unless the chosen payment equals the
                    // on-account entry; when the list has no on-account entry and no payment was
                    // chosen, both sides are null and the lookup is skipped.
                    string ondescription = salesViewModel.PaymentList.Any(p => p.Name == salesViewModel.OnAccount) ? salesViewModel.OnAccount : null;
                    if (salesViewModel.SelectedPayment != ondescription)
                    {
                        salesViewModel.AccountDescription = await _processContractBillingDB.GetAccountDesc(
                                Settings.mSysFunctions.GetAccountNumber(salesViewModel.AccountNumber));
                    }

                    // Lines and delivery costs are reset before the contract's detail rows are
                    // added; IsSalesCycleBilling stays true until every line has been
                    // recalculated.
                    salesViewModel.SalesEntities = new ObservableCollection<SalesEntity>();
                    salesViewModel.IsSalesCycleBilling = true;
                    salesViewModel.DeliveryCostList.Clear();
                    var filteredBill = listSC.Where(x => x.ContDocID == processContractSelectedList.ElementAt(i).ContDocID).FirstOrDefault();
                    // Detail rows come back with costs shaped by the sales form's GPCalcInvLevel
                    // and GPCalcLPP options and its default inventory location.
                    var deliveryInfo = await _processContractBillingDB.GetContractBillDTData(
                           filteredBill.ContDocID, salesViewModel.DefaultOptions.GPCalcInvLevel, salesViewModel.DefaultOptions.GPCalcLPP, salesViewModel.DefaultInvLocation);

                    List<ContractBillDTEntity> deliveryInfoList = new List<ContractBillDTEntity>(deliveryInfo);

                    // Rows flagged IsDelCost become delivery cost entries, priced from Price or,
                    // for a foreign contract, from EaIncTaxf; every other row becomes a sales
                    // line.
                    foreach (var bill in deliveryInfoList)
                    {
                        if (bill.IsDelCost)
                        {
                            if (!isForeign)
                            {
                                salesViewModel.DeliveryCostList.Add(new Palladium.Entities.AccountsReceivable.DeliveryCostsEntity
                                {
                                    IsInclude = true,
                                    PartNumber = bill.PartNumber,
                                    PartDescription = bill.PartDesc,
                                    DeliveryCost = bill.Price,
                                    TaxCode = bill.TaxCode,
                                    BillingMethod = bill.BillingMethod
                                });
                            }
                            else
                            {
                                salesViewModel.DeliveryCostList.Add(new Palladium.Entities.AccountsReceivable.DeliveryCostsEntity
                                {
                                    IsInclude = true,
                                    PartNumber = bill.PartNumber,
                                    PartDescription = bill.PartDesc,
                                    DeliveryCost = bill.EaIncTaxf,
                                    TaxCode = bill.TaxCode,
                                    BillingMethod = bill.BillingMethod
                                });
                            }
                        }
                        else
                        {
                            decimal eaIncl = 0;

                            SalesEntity salesEntity = new SalesEntity();
                            salesEntity.Number = bill.PartNumber;
                            salesEntity.Location = bill.Location;
                            salesEntity.Description = bill.PartDesc;
                            salesEntity.Qty = bill.Qty;
                            salesEntity.OldQty = bill.Qty;
                            salesEntity.Unit = bill.Unit;
                            // ++rowId gives the first sales line RowId 1; delivery cost rows take
                            // no number.
                            salesEntity.RowId = ++rowId;

                            // Unlike delivery costs, the line price follows the row's own
                            // IsForeign flag, not the contract's.
                            if (bill.IsForeign)
                            {
                                eaIncl = bill.EaIncTaxf;
                            }
                            else
                            {
                                eaIncl = bill.PriceEaInc;
                            }

                            // With the annual increase on and the start date reached, the price
                            // rises by contractPriceIncrease percent: 200 at 5 becomes 200 + 200 ×
                            // 5 / 100 = 210. A null start date makes the comparison false and
                            // leaves the price unchanged. A null percentage with a reached date
                            // makes .Value throw into the inner catch.
                            if (isAllowAnnualIncrease == true)
                            {
                                DateTime currentDate = DateTime.Now;

                                if (currentDate >= increaseStartDate)
                                {
                                    decimal priceCalc = eaIncl + ((eaIncl * Convert.ToDecimal(contractPriceIncrease.Value)) / 100);
                                    salesEntity.Price = priceCalc;

                                }
                                else
                                {
                                    salesEntity.Price = eaIncl;
                                }
                            }
                            else
                            {
                                salesEntity.Price = eaIncl;
                            }
                            salesEntity.TaxCode = bill.TaxCode;
                            // Line tax and amount are taken from the contract for now; the tax
                            // loop and GridAfterEdit below recalculate them.
                            salesEntity.Tax = bill.LineTaxAmt;
                            salesEntity.Amount = bill.LineTot;
                            salesEntity.Type = bill.Type;
                            // Price changes stay blocked until the inventory record read in the
                            // tax loop sets IsAllowChngPrice.
                            salesEntity.IsAllowChngPrice = false;
                            salesEntity.SellQty = decimal.Zero;
                            salesEntity.OpenQty = decimal.Zero;
                            salesEntity.Inv1 = bill.Field1;
                            salesEntity.Inv2 = bill.Field2;
                            salesEntity.Inv3 = bill.Field3;
                            salesEntity.Inv4 = bill.Field4;
                            salesEntity.Inv5 = bill.Field5;
                            salesEntity.Inv6 = bill.Field6;
                            salesEntity.Line1 = bill.Field7;
                            salesEntity.Line2 = bill.Field8;
                            salesEntity.Line3 = bill.Field9;
                            salesEntity.Line4 = bill.Field10;
                            salesEntity.Line5 = bill.Field11;
                            salesEntity.Line6 = bill.Field12;
                            salesEntity.Line7 = String.Empty;
                            salesEntity.Line8 = String.Empty;
                            salesEntity.Line9 = String.Empty;
                            salesEntity.Line10 = String.Empty;
                            salesEntity.Line11 = String.Empty;
                            salesEntity.Line12 = String.Empty;
                            salesEntity.DiscountPercentage = bill.LineDiscPerc;
                            // Stored as a negative figure, so a line discount of 15 appears as
                            // -15.
                            salesEntity.Discount = -(bill.LineDiscAmt);
                            salesEntity.IsDiscountTAX = false;
                            salesEntity.StockQty = bill.StockQty;
                            salesEntity.StockUnit = bill.StockUnit;
                            salesEntity.OrigSOQtyStock = decimal.Zero;
                            salesEntity.IsInventorySerial = bill.IsInvSerialType;
                            salesEntity.SellFromStock = decimal.Zero;
                            salesEntity.RemainOnSO = decimal.Zero;
                            salesEntity.SalesPerson = !String.IsNullOrEmpty(bill.SalesName) ? bill.SalesName : String.Empty;
                            salesEntity.DimensionProfile = !String.IsNullOrEmpty(bill.DimProCode) ? bill.DimProCode : String.Empty;
                            salesEntity.SOQty = decimal.Zero;
                            salesEntity.SOQtyRemain = decimal.Zero;
                            // Buy-out lines cost BuyoutCost. Other lines use GPCalc unless they
                            // are auto-build, where the cost is picked from the auto-build
                            // figures.
                            if (bill.Type == (int)InvoiceLineType.BuyOut)
                            {
                                salesEntity.Cost = bill.BuyoutCost;
                            }
                            else
                            {
                                decimal gpCostCalc = decimal.Zero;
                                if (bill.IsAutoBuild == false)
                                {
                                    gpCostCalc = bill.GPCalc;
                                }
                                else if (bill.Type == (int)InvoiceLineType.StockItem)
                                {
                                    // An auto-build stock item always costs AutoBuildSC; other
                                    // auto-build lines follow the GPCalcLPP option.
                                    gpCostCalc = bill.AutoBuildSC;
                                }
                                else
                                {
                                    // Under GPCalcLPP, LRC and SC take those figures directly; an
                                    // unlisted option falls back to AutoBuildLRC.
                                    switch (salesViewModel.DefaultOptions.GPCalcLPP)
                                    {
                                        case (int)GPCalcLPPEnum.LRC:
                                            gpCostCalc = bill.AutoBuildLRC;
                                            break;
                                        case (int)GPCalcLPPEnum.SC:
                                            gpCostCalc = bill.AutoBuildSC;
                                            break;
                                        // LRC_Or_SC takes the larger of AutoBuildLRC and the
                                        // inventory-level figure: LRC 10 against 12 gives 12, and
                                        // LRC 15 against 12 gives 15. MA_Location uses
                                        // AutoBuildMALocDef, or AutoBuildMALocation when
                                        // IsAutoBuildSameLoc is set; Main uses AutoBuildMAMain;
                                        // any other level uses AutoBuildLRC.
                                        case (int)GPCalcLPPEnum.LRC_Or_SC:
                                            switch (salesViewModel.DefaultOptions.GPCalcInvLevel)
                                            {
                                                case (int)GPCalcInvLevelEnum.MA_Location:
                                                    if (bill.IsAutoBuildSameLoc == false)
                                                    {
                                                        if (bill.AutoBuildLRC > bill.AutoBuildMALocDef)
                                                            gpCostCalc = bill.AutoBuildLRC;
                                                        else if (bill.AutoBuildLRC < bill.AutoBuildMALocDef)
                                                            gpCostCalc = bill.AutoBuildMALocDef;
                                                        else if (bill.AutoBuildMALocDef == decimal.Zero)
                                                            gpCostCalc = bill.AutoBuildLRC;
                                                        else
                                                            gpCostCalc = bill.AutoBuildMALocDef;
                                                    }
                                                    else
                                                    {
                                                        if (bill.AutoBuildLRC > bill.AutoBuildMALocation)
                                                            gpCostCalc = bill.AutoBuildLRC;
                                                        else if (bill.AutoBuildLRC < bill.AutoBuildMALocation)
                                                            gpCostCalc = bill.AutoBuildMALocation;
                                                        else if (bill.AutoBuildMALocation == decimal.Zero)
                                                            gpCostCalc = bill.AutoBuildLRC;
                                                        else
                                                            gpCostCalc = bill.AutoBuildMALocation;
                                                    }
                                                    break;
                                                case (int)GPCalcInvLevelEnum.Main:
                                                    if (bill.AutoBuildLRC > bill.AutoBuildMAMain)
                                                        gpCostCalc = bill.AutoBuildLRC;
                                                    else if (bill.AutoBuildLRC < bill.AutoBuildMAMain)
                                                        gpCostCalc = bill.AutoBuildMAMain;
                                                    else if (bill.AutoBuildMAMain == decimal.Zero)
                                                        gpCostCalc = bill.AutoBuildLRC;
                                                    else
                                                        gpCostCalc = bill.AutoBuildMAMain;
                                                    break;
                                                default:
                                                    gpCostCalc = bill.AutoBuildLRC;
                                                    break;
                                            }
                                            break;
                                        // SC_Or_LRC uses the inventory-level figure, chosen the
                                        // same way, and falls back to AutoBuildLRC only when that
                                        // figure is zero: 0 with LRC 10 gives 10, while 8 gives 8
                                        // whatever LRC is.
                                        case (int)GPCalcLPPEnum.SC_Or_LRC:
                                            switch (salesViewModel.DefaultOptions.GPCalcInvLevel)
                                            {
                                                case (int)GPCalcInvLevelEnum.MA_Location:
                                                    if (bill.IsAutoBuildSameLoc == false)
                                                    {
                                                        if (bill.AutoBuildMALocDef == decimal.Zero)
                                                            gpCostCalc = bill.AutoBuildLRC;
                                                        else
                                                            gpCostCalc = bill.AutoBuildMALocDef;
                                                    }
                                                    else
                                                    {
                                                        if (bill.AutoBuildMALocation == decimal.Zero)
                                                            {
                                                            gpCostCalc = bill.AutoBuildLRC;
                                                        }
                                                        else
                                                            gpCostCalc = bill.AutoBuildMALocation;
                                                    }
                                                    break;
                                                case (int)GPCalcInvLevelEnum.Main:
                                                    if (bill.AutoBuildMAMain == decimal.Zero)
                                                        gpCostCalc = bill.AutoBuildLRC;
                                                    else
                                                        gpCostCalc = bill.AutoBuildMAMain;
                                                    break;
                                                default:
                                                    gpCostCalc = bill.AutoBuildLRC;
                                                    break;
                                            }
                                            break;
                                        default:
                                            gpCostCalc = bill.AutoBuildLRC;
                                            break;
                                    }


                                }

                                salesEntity.Cost = gpCostCalc;
                            }

                            salesEntity.ItemWeight = bill.ItemWeight;
                            salesEntity.VolumetricWeight = bill.VolumetricWeight;

                            salesViewModel.SalesEntities.Add(salesEntity);
                            // The margin is read by index after the add, so Count - 1 points at
                            // the line just added.
                            salesEntity.MarginPercentage = salesViewModel.GetLineMarginPercentage(salesViewModel.SalesEntities.Count - 1);
                        }
                    }

                    // Each line gets its own image count, but IsViewImagesEnabled is overwritten
                    // on every pass and ends up reflecting the last line only: counts 3 then 0
                    // leave it false.
                    for (int j = 0; j < salesViewModel.SalesEntities.Count; j++)
                    {
                        var item_count = await _processContractBillingDB.GetInvImgCount(salesViewModel.SalesEntities.ElementAt(j).Number);
                        countInvImg = item_count;
                        salesViewModel.SalesEntities.ElementAt(j).ImageCount = countInvImg;
                        salesViewModel.IsViewImagesEnabled = countInvImg > 0;
                    }

                    salesViewModel.CalcMarginTotals();
                    await salesViewModel.RetrieveCustomerSettings(false, false);

                    // A non-empty user department selects the last department whose first four
                    // characters match it. An empty one selects the first department in the list.
                    // A null one leaves the selection as it was.
                    var currentUserName = await _contractBillingDB.GetUserData(
                        processContractSelectedList.ElementAt(i).ContDocID);

                    if (currentUserName.Department != null && currentUserName.Department != String.Empty)
                    {
                        foreach(string depName in salesViewModel.DepartmentList)
                        {
                            if(depName.ToString().Length >= 4 && depName.Substring(0, 4) == Convert.ToString(currentUserName.Department))
                            {
                                salesViewModel.SelectedDepartment = depName;
                            }
                        }
                    }
                    else if (currentUserName.Department != null)
                    {
                        salesViewModel.SelectedDepartment = salesViewModel.DepartmentList.FirstOrDefault();
                    }

                    salesViewModel.SetVATNumber(false);

                    // For each sales line, the inventory record sets the line type, the price
                    // change permission and SellFromStock; a part with no record throws
                    // InventoryNotFoundException, which the inner catch reports before clearing
                    // the form.
                    foreach (SalesEntity salesEntityInvId in salesViewModel.SalesEntities)
                    {

                        // Check if this is an inventory item or a special item like Free text
                        var hiddenColumns = await _commonAccessDB.GetHiddenColumns(salesEntityInvId.Number);
                        InvEntity invEntity = hiddenColumns;
                        if (invEntity != null)
                        {
                            salesEntityInvId.Type = invEntity.Type;
                            salesEntityInvId.IsAllowChngPrice = invEntity.AllowPriceChg;
                            salesEntityInvId.SellFromStock = invEntity.SellFromStock;
                        }
                        else
                        {
                            throw new InventoryNotFoundException(String.Format(SystemVariables.ItemNotFound, salesEntityInvId.Number));
                        }

                        // The tax code set is rebuilt for every line after GetConnection, with
                        // connect passed by reference, and the tax line below uses that object.
                        GetConnection();
                        salesViewModel.TaxCodes = new clTaxCodes(modTxFunctions.PL_TaxType.FULLTX, ref connect);

                        NorreLio.Palladium.Common.Tax.clTaxExemptions taxExemptions = new clTaxExemptions();

                        // With tax set up, the line's inventory exemptions and the customer's
                        // exemptions feed a clTaxLine built from the line's tax code and amount
                        // and kept on the line as TaxObject; without tax set up, the line's tax
                        // code is cleared.
                        if (!salesViewModel.TaxCodes.TaxNotSetup)
                        {
                            

                            // Add in any Inventory Exemptions

                            var taxInvNames = await _commonAccessDB.GetTaxInvName(salesEntityInvId.Number);
                            IEnumerable<string> taxNames = taxInvNames;



                            taxNamesList = new List<String>(taxNames);
                            foreach (string taxName in taxNamesList)
                            {
                                taxExemptions.Add(taxName);
                            }

                            line = new NorreLio.Palladium.Common.Tax.clTaxLine(ref salesViewModel.TaxCodes, ref salesViewModel.CustomerExemptions, ref taxExemptions);
                            line.InputTaxCode = salesEntityInvId.TaxCode;
                            line.InputLineAmount = salesEntityInvId.Amount;
                            salesEntityInvId.TaxObject = line;

                            // With a single tax detail and a non-zero stored tax, that stored
                            // amount is entered on the detail before the total is read, so the
                            // contract's tax figure is kept; otherwise the tax line computes it.
                            if (line.Count == 1 && salesEntityInvId.Tax != decimal.Zero)
                            {
                                line.get_DetailLine(0).EnterTaxAmount = salesEntityInvId.Tax;
                                salesEntityInvId.Tax = line.ReturnTotalTax();
                            }
                            else
                            {
                                salesEntityInvId.Tax = line.ReturnTotalTax();
                            }
                        }
                        else
                        {
                            salesEntityInvId.TaxCode = String.Empty;
                        }
                        taxExemptions = null;
                    }

                    //Recalculate all amount with tax code percentage
                    for (int j = 0, len = salesViewModel.SalesEntities.Count; j < len; j++)
                    {
                        // Bin items are loaded with row number j + 1, and GridAfterEdit on Qty
                        // recalculates each line's amounts as an edit in the grid would.
                        salesViewModel.GetAllBinItems(salesViewModel.SalesEntities.ElementAt(j).Number, salesViewModel.SalesEntities.ElementAt(j).Location, j + 1, "");
                        salesViewModel.GridAfterEdit(EnumHelper.GetDescriptionAttribute(SalesFieldName.Qty), j, false, false, false, false, false, false, false, false);
                    }

                    salesViewModel.IsSalesCycleBilling = false;

                    //Check if any inventory has container value

                    bool containerInv = false;
                    // Any failure reading the container part numbers counts as no container lines,
                    // so CheckContainer is simply skipped.
                    try
                    {
                        var result2 = await _processContractBillingDB.GetPartNumberContainers();
                        var cont = new List<string>(result2);
                        if (cont != null && cont.Count > 0)
                        {
                            foreach (var item in salesViewModel.SalesEntities)
                            {
                                if (cont.Count(s => s == item.Number) > 0)
                                {
                                    containerInv = true;
                                    break;
                                }
                            }
                        }
                    }
                    catch (Exception)
                    {
                        containerInv = false;
                    }

                    if (containerInv)
                    {
                        salesViewModel.CheckContainer(false, false);
                    }

                    // Leaves the form ready for editing: a new grid row if needed, fresh totals,
                    // and focus on the last line's Number cell.
                    salesViewModel.IsAllowEditingGridCol = true;

                    salesViewModel.ValidateGridAddNewIfNeeded(false, false, false, false);
                    salesViewModel.CalcTotals(false);
                    salesViewModel.FocusedGridCell(salesViewModel.SalesEntities.Count - 1, EnumHelper.GetDescriptionAttribute(SalesFieldName.Number));
                    salesViewModel.IsLoadingInv = false;

                    // The contract's discount percent and amount are written back after
                    // CalcTotals, so the header discount matches the contract.
                    salesViewModel.DiscountPercent = discountPerc;
                    salesViewModel.Discount = discountAmount;

                    decimal revisedSubTotal = 0;
                    decimal revisedTax = 0;


                    // When the increase applies, a separate ContractBillingViewModel loads the
                    // contract's lines and raises line prices by the percentage. It rebuilds
                    // amount, tax, subtotal and total, then moves the increase start date one year
                    // on and flags IsAdjustingInv.
                    if (isAllowAnnualIncrease == true)
                    {
                        DateTime currentDate = DateTime.Now;

                        if (currentDate >= increaseStartDate)
                        {
                            ContractBillingViewModel contractBillingViewModel = new ContractBillingViewModel();
                            contractBillingViewModel.InitializeData();
                            contractBillingViewModel.LoadInv(processContractSelectedList.ElementAt(i).ContDocID);
                            if (contractBillingViewModel.ContractBillingEntities != null && contractBillingViewModel.ContractBillingEntities.Count > 0)
                            {
                                

                                for (int j = 0; j < contractBillingViewModel.ContractBillingEntities.Count - 1; j++)
                                {
                                    if (!String.IsNullOrEmpty(contractBillingViewModel.ContractBillingEntities.ElementAt(j).Number) && isAllowAnnualIncrease == true)
                                    {
                                        DateTime currentDateLine = DateTime.Now;

                                        if (currentDateLine >= increaseStartDate)
                                        {
                                            decimal dbPriceEaIncl = contractBillingViewModel.ContractBillingEntities.ElementAt(j).Price;
                                            // Same uplift as the sales lines: a stored price of
                                            // 100 at 10 percent becomes 110.
                                            decimal priceEaIncl = dbPriceEaIncl + ((dbPriceEaIncl * Convert.ToDecimal(contractPriceIncrease.Value)) / 100);
                                            decimal qty = contractBillingViewModel.ContractBillingEntities.ElementAt(j).Qty;
                                            contractBillingViewModel.ContractBillingEntities.ElementAt(j).Price = priceEaIncl;
                                            contractBillingViewModel.ContractBillingEntities.ElementAt(j).Qty = qty;


                                            // Gross line value before discount, rounded to 2
                                            // places: 110 × 3 = 330.
                                            decimal priceEaInclDisc = Math.Round(contractBillingViewModel.ContractBillingEntities.ElementAt(j).Price * qty, 2);

                                            decimal disc = contractBillingViewModel.ContractBillingEntities.ElementAt(j).Discount;
                                            decimal lineDiscount;

                                            // The discount percent is clamped to 0..100: 100 or
                                            // more removes the whole gross, a negative percent
                                            // gives no discount, and 10 percent of 330 gives -33.
                                            if (disc >= 100)
                                            {
                                                disc = 100;
                                                lineDiscount = priceEaInclDisc * -1;
                                            }
                                            else if (disc < 0)
                                            {
                                                disc = 0;
                                                lineDiscount = 0;
                                            }
                                            else
                                            {
                                                lineDiscount = Math.Round(priceEaInclDisc * (disc / 100), 2) * -1;
                                            }

                                            // The net amount is the gross plus the negative
                                            // discount, 330 + (-33) = 297, stored as Amount.
                                            decimal lineTotExcl = Math.Round((contractBillingViewModel.ContractBillingEntities.ElementAt(j).Price * qty) + lineDiscount, 2);
                                            decimal amount = contractBillingViewModel.ContractBillingEntities.ElementAt(j).Amount;
                                            amount = Math.Round(lineTotExcl, 4);
                                            contractBillingViewModel.ContractBillingEntities.ElementAt(j).Amount = amount;


                                            // Recalculate the tax rate using latest setting when adding an item

                                            taxCode = (contractBillingViewModel.ContractBillingEntities.ElementAt(j).TaxCode);

                                            try
                                            {
                                                // Tax comes from the tax code's rate: when Amount is
                                                // non-zero, the tax is Amount × Rate / 100 rounded
                                                // to 4 places, so 297 at 15 gives 44.55. Any failure
                                                // here is ignored and the earlier tax stays.
                                                var taxCodeD = await _processContractBillingDB.GetTaxCodeExtData(taxCode);
                                                List<TaxCodeExtEntity> taxCodeExtEntities = new List<TaxCodeExtEntity>(taxCodeD);

                                                foreach (TaxCodeExtEntity taxCodeExtEntity in taxCodeExtEntities)
                                                {
                                                    contractBillingViewModel.ContractBillingEntities.ElementAt(i).Tax = Math.Round(contractBillingViewModel.ContractBillingEntities.ElementAt(i).Price *
                                                        contractBillingViewModel.ContractBillingEntities.ElementAt(i).Price * (decimal)taxCodeExtEntity.Rate / 100, 4);

                                                    if (contractBillingViewModel.ContractBillingEntities.ElementAt(i).Amount != 0)
                                                    {
                                                        contractBillingViewModel.ContractBillingEntities.ElementAt(i).Tax = Math.Round(contractBillingViewModel.ContractBillingEntities.ElementAt(i).Amount *
                                                            (decimal)taxCodeExtEntity.Rate / 100, 4);
                                                    }
                                                }
                                            }
                                            catch (Exception) { }

                                            // Recalculate tax amount from clTaxLine object

                                            try
                                            {
                                                // When tax is set up, a clTaxLine with the inventory
                                                // and customer exemptions is stored as TaxObject;
                                                // otherwise TaxObject becomes an empty string.
                                                if (!contractBillingViewModel.TaxCodes.TaxNotSetup)
                                                {

                                                    NorreLio.Palladium.Common.Tax.clTaxExemptions taxExemptions = new clTaxExemptions();

                                                    var taxInvNamesCB = await _commonAccessDB.GetTaxInvName(contractBillingViewModel.ContractBillingEntities.ElementAt(i).Number);
                                                    IEnumerable<string> taxNamesCB = taxInvNamesCB;


                                                    

                                                    List<string> taxNamesListCB = new List<String>(taxNamesCB);
                                                    foreach (string taxName in taxNamesListCB)
                                                    {
                                                        taxExemptions.Add(taxName);
                                                    }

                                                    clTaxLine line1 = new NorreLio.Palladium.Common.Tax.clTaxLine(ref salesViewModel.TaxCodes, ref salesViewModel.CustomerExemptions, ref taxExemptions);
                                                    line1.InputTaxCode = taxCode;

                                                    contractBillingViewModel.ContractBillingEntities.ElementAt(i).TaxObject = line1;

                                                }
                                                else
                                                {
                                                    contractBillingViewModel.ContractBillingEntities.ElementAt(i).TaxObject = String.Empty;
                                                }
                                            }
                                            catch (Exception) { }

                                            // The stored tax line receives the amount and tax
                                            // code, and its total replaces the tax only when the
                                            // line is valid; an error here is rethrown to the
                                            // inner catch, which clears the sales form.
                                            if (!contractBillingViewModel.TaxCodes.TaxNotSetup)
                                            {
                                                try
                                                {
                                                    clTaxLine line1 = (clTaxLine)contractBillingViewModel.ContractBillingEntities.ElementAt(i).TaxObject;
                                                    line1.InputLineAmount = contractBillingViewModel.ContractBillingEntities.ElementAt(i).Amount;
                                                    line1.InputTaxCode = contractBillingViewModel.ContractBillingEntities.ElementAt(i).TaxCode;
                                                    if (!line1.LineNotValid)
                                                    {
                                                        contractBillingViewModel.ContractBillingEntities.ElementAt(i).Tax = line1.ReturnTotalTax();
                                                    }
                                                }
                                                catch (Exception exception)
                                                {
                                                    throw exception;
                                                }
                                            }

                                        }
                                    }


                                    // Running totals for the recalculated contract: amounts add
                                    // into revisedSubTotal, and tax adds into revisedTax only when
                                    // tax is set up and the entry has a tax code.
                                    if (contractBillingViewModel.ContractBillingEntities != null && contractBillingViewModel.ContractBillingEntities.Count > 0)
                                    {

                                        foreach (var contractBillEntity in contractBillingViewModel.ContractBillingEntities)
                                        {
                                            if (!String.IsNullOrEmpty(contractBillEntity.Number) && contractBillingViewModel.ContractBillingEntities.ElementAt(i).Amount != 0)
                                            {

                                                // Calculate the sub total amount

                                                revisedSubTotal += contractBillingViewModel.ContractBillingEntities.ElementAt(i).Amount == 0 ? 0 : contractBillingViewModel.ContractBillingEntities.ElementAt(i).Amount;

                                                // Calculate the total tax amount

                                                if (!(contractBillingViewModel.TaxCodes.TaxNotSetup))
                                                {
                                                    if (contractBillEntity.TaxCode != null)
                                                    {
                                                        revisedTax += contractBillingViewModel.ContractBillingEntities.ElementAt(i).Tax == 0 ? 0 : contractBillingViewModel.ContractBillingEntities.ElementAt(i).Tax;
                                                    }
                                                }
                                                else
                                                {
                                                    revisedTax += 0;
                                                }
                                            }
                                        }
                                    }
                                }


                                // Update the SubTotal and Tax field values after recalculation as per Annual Increase % is set in contract billing
                                contractBillingViewModel.SubTotal = Math.Round(revisedSubTotal, 4);
                                // Both running totals are rounded to 4 places before being stored
                                // on the contract.
                                contractBillingViewModel.Tax = Math.Round(revisedTax, 4);
                                contractBillingViewModel.SubTotal = contractBillingViewModel.SubTotal == 0 ? 0 : contractBillingViewModel.SubTotal;
                                contractBillingViewModel.Tax = contractBillingViewModel.Tax == 0 ? 0 : contractBillingViewModel.Tax;

                                // Total is SubTotal plus Tax minus Discount, rounded to 4 places:
                                // 297 + 44.55 - 0 = 341.55.
                                contractBillingViewModel.Discount = contractBillingViewModel.Discount == 0 ? 0 : contractBillingViewModel.Discount;

                                // Update the Total field value after recalculation
                                contractBillingViewModel.Total = Math.Round(((decimal)(contractBillingViewModel.SubTotal + contractBillingViewModel.Tax - contractBillingViewModel.Discount)), 4);
                            }

                            // Reaching this line means the start date comparison above was true,
                            // which a null date never is, so .Value holds a date; the next
                            // increase starts one year later.
                            contractBillingViewModel.IncreaseStartDate = increaseStartDate.Value.AddYears(1);
                            contractBillingViewModel.IsAdjustingInv = true;
                            contractBillingViewModel = null;
                        }
                    }

                    taxCode = string.Empty;
                    line = null;
                }
                catch (Exception exception)
                {
                    // A failure while building leaves no invoice. The recurring name is cleared,
                    // the error is shown and the sales form is cleared. The method returns before
                    // filing, delivery or any event.
                    salesViewModel.RecurringName = String.Empty;

                    Palladium.CustomControls.ErrorDialog.ShowDialog(exception, false);
                    salesViewModel.ClearForm(true, true);
                    return;
                }

                if (EventSalesFormInitialize != null)
                {
                    EventSalesFormInitialize(salesViewModel);
                }

                // Files the invoice; the steps after it work on the filed record and its
                // DocNumber.
                salesViewModel.FileRecordClick();

                // With a zero increase percentage and today's date on or after the increase start
                // date, the invoice's POD requirement is cleared in the database and on the form;
                // a null percentage or a null start date skips this.
                if (contractPriceIncrease == 0)
                {
                    DateTime today = DateTime.Now;
                    DateTime todayDate = today.Date;


                    if (todayDate >= increaseStartDate)
                    {
                        await _processContractBillingDB.UpdateInvoiceDocNoPODRequired(salesViewModel.DocNumber);
                        salesViewModel.IsPODbtnEnabled = false;
                        salesViewModel.IsPODRequired = false;
                       
                    }
                }

                // The invoice is delivered and the contract advanced only when IsRecordEnabled is
                // false after filing. Code 0 prints, 1 emails, and any other code both prints and
                // emails; the next invoice date computed from processDate is then saved with it.
                if (!salesViewModel.IsRecordEnabled)
                {
                    int deliveryMethod = processContractSelectedList.ElementAt(i).DelMethod;

                    if (deliveryMethod == 0)
                    {
                        salesViewModel.PrintData();
                    }
                    else if (deliveryMethod == 1)
                    {
                        salesViewModel.Email();
                    }
                    else
                    {
                        salesViewModel.PrintData();
                        salesViewModel.Email();
                    }
                    DateTime nextInvoiceDate = new DateTime();

                    nextInvoiceDate = await GetNextInvoiceDate(
                        processContractSelectedList.ElementAt(i).ContDocID, processDate);
                    await _processContractBillingDB.UpdateContractBillDTData(processContractSelectedList.ElementAt(i).ContDocID, nextInvoiceDate, processDate);

                }

                // The built SalesViewModel is handed to the view whether or not delivery ran.
                if (EventOpenSalesForm != null)
                {
                    EventOpenSalesForm(salesViewModel);
                }

            }
            catch (Exception exception)
            {
                // Errors outside invoice building show the dialog but leave the sales form as it
                // is.
                Palladium.CustomControls.ErrorDialog.ShowDialog(exception, false);
                _suspendRefresh = false;
            }

            _suspendRefresh = false;
        }

        /// <summary>
        /// Computes a next billing date from processDate for each billing line of the contract, and
        /// the last line's result wins. With no lines, an unlisted frequency or any exception, the
        /// default DateTime, DateTime.MinValue, is returned.
        /// </summary>
        private async Task<DateTime> GetNextInvoiceDate(string contDocID, DateTime processDate)
        {
            DateTime nextBillingDate = new DateTime();
            try
            {
                var result = await _processContractBillingDB.GetContractBillDetails(contDocID);
                List<ContractBillingTypesEntity> contractBillingLines = new List<ContractBillingTypesEntity>(result);

                foreach (var contractBillingLine in contractBillingLines)
                {
                    DateTime currentBillingDate = processDate.Date;

                    if (contractBillingLine.ChargeonFreqType == (int)ChargeFrequencyType.Weekly)
                    {
                        Calendar filterCalendar = CultureInfo.InvariantCulture.Calendar;
                        // Weekly adds seven days through the invariant calendar.
                        nextBillingDate = filterCalendar.AddWeeks(currentBillingDate, 1).Date;
                    }
                    else if (contractBillingLine.ChargeonFreqType == (int)ChargeFrequencyType.Monthly)
                    {
                        int chargeDay, currentBillingDateDay, currentBillingDateMonth, currentBillingDateYear;
                        chargeDay = contractBillingLine.ChargeonDay;
                        currentBillingDateDay = currentBillingDate.Day;
                        currentBillingDateMonth = currentBillingDate.Month;
                        currentBillingDateYear = currentBillingDate.Year;

                        // Monthly with a charge day other than 29: a charge day on or before the
                        // process day moves to that day next month, and a later one stays in this
                        // month. Processing on the 20th with charge day 15 gives the 15th of next
                        // month; with charge day 25 it gives the 25th of this month. A day the
                        // month lacks makes the DateTime constructor throw, and the catch returns
                        // the default date.
                        if (chargeDay != 29)
                        {
                            if (chargeDay <= currentBillingDateDay)
                            {
                                DateTime nextBillingDateTemp = new DateTime(currentBillingDateYear, currentBillingDateMonth, chargeDay);
                                nextBillingDate = nextBillingDateTemp.AddMonths(1).Date;
                            }
                            else
                            {
                                DateTime nextBillingDateTemp = new DateTime(currentBillingDateYear, currentBillingDateMonth, chargeDay);
                                nextBillingDate = nextBillingDateTemp.Date;
                            }
                        }
                        else
                        {
                            // Charge day 29 means month end. Before the month's last day, the
                            // result is this month's last day, so the 10th of a 31-day month gives
                            // the 31st. On the last day, the result is day 29 of this month moved
                            // one month on.
                            int totalDays = DateTime.DaysInMonth(currentBillingDate.Year, currentBillingDate.Month);
                            DateTime nextBillingDateTemp = new DateTime(currentBillingDate.Year, currentBillingDate.Month, totalDays);
                            int lastDayMonth = nextBillingDateTemp.Day;
                            if (lastDayMonth <= currentBillingDateDay)
                            {
                                DateTime nextBillingDateTempAlt = new DateTime(currentBillingDateYear, currentBillingDateMonth, chargeDay);
                                nextBillingDate = nextBillingDateTempAlt.AddMonths(1);
                            }
                            else
                            {
                                DateTime nextBillingDateTempAlt = new DateTime(currentBillingDateYear, currentBillingDateMonth, lastDayMonth);
                                nextBillingDate = nextBillingDateTempAlt.Date;
                            }
                        }
                    }
                    else if (contractBillingLine.ChargeonFreqType == (int)ChargeFrequencyType.Quarterly)
                    {
                        // Quarterly, six-monthly and yearly add 3, 6 and 12 months; AddMonths
                        // keeps the day or clamps it to the target month's last day, so the 31st
                        // landing in a 30-day month gives the 30th.
                        nextBillingDate = currentBillingDate.AddMonths(3).Date;
                    }
                    else if (contractBillingLine.ChargeonFreqType == (int)ChargeFrequencyType.SixMonthly)
                    {
                        nextBillingDate = currentBillingDate.AddMonths(6).Date;
                    }
                    else if (contractBillingLine.ChargeonFreqType == (int)ChargeFrequencyType.Yearly)
                    {
                        nextBillingDate = currentBillingDate.AddMonths(12).Date;
                    }
                }
            }
            catch (Exception)
            {
            }
            return nextBillingDate;
        }



        /// <summary>
        /// Handler for CheckAllCommand: flips IsCheckedAll, then either unticks every row or ticks
        /// every row and checks each one. Rows past dteCurrentYearEnds are unticked with no message
        /// here. A reached occurrence limit shows a warning for that row, and each row's database
        /// checks are awaited before the next row is ticked.
        /// </summary>
        public async void CheckAllClick()
        {
            try
            {
                IsFromCheckAll = true;

                IsCheckedAll = !IsCheckedAll;

                for (int i = 0; i < ProcessContractBillingEntities.Count; i++)
                {
                    if (!IsCheckedAll)
                    {
                        ProcessContractBillingEntities.ElementAt(i).IsRowSelected = false;
                    }
                    else
                    {
                        ProcessContractBillingEntities.ElementAt(i).IsRowSelected = true;

                        // Moves the selection to each row in turn, so the last row stays selected
                        // when the loop ends.
                        SelectedProcessContractBilling = ProcessContractBillingEntities.ElementAt(i);

                        if (SelectedProcessContractBilling != null)
                        {
                            if (Convert.ToDateTime(SelectedProcessContractBilling.NextInvoiceDate) > Settings.mSysVariables.dteCurrentYearEnds)
                            {
                                ProcessContractBillingEntities.ElementAt(i).IsRowSelected = false;

                            }

                            string contractId = SelectedProcessContractBilling.ContDocID;
                            var oContractBill = new ContractBillInvoiceEntity();
                            oContractBill.ContDocID = contractId;
                            // Uses the _commonAccessDB invoice search and the first result's
                            // billing type, where ItemChecked searches through
                            // _processContractBillingDB.
                            var result = await _commonAccessDB.ContractBillInvoiceSearch(oContractBill);
                            List<ContractBillInvoiceEntity> contractInvoiceSearchList = new List<ContractBillInvoiceEntity>(result);

                            if (contractInvoiceSearchList.Count > 0)
                            {
                                int processCount = await _commonAccessDB.GetProcessCount(contractId);
                                int totalProcessCount = processCount;

                                var contractBillTypes = new ContractBillingTypesEntity();
                                contractBillTypes = await _commonAccessDB.GetContractBillTypesData(contractInvoiceSearchList[0].ContBillType);

                                if (contractBillTypes != null && (contractBillTypes.IsLimitOccurrence == true && totalProcessCount >= contractBillTypes.LimitOccurrenceTimes))
                                {
                                    System.Windows.Forms.MessageBox.Show(String.Format(SystemVariables.ContractBillingOccurrenceLimit, contractId), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
                // IsFromCheckAll is cleared on both the error path and the normal path.
                IsFromCheckAll = false;
            }
            IsFromCheckAll = false;
        }

        /// <summary>
        /// Called from the SearchText setter on every change; it reloads with the current contract
        /// type, and the three-character rule in RefreshForm decides whether the text filters.
        /// </summary>
        public void SearchTextChanged()
        {
            RefreshForm(SelectedContractType);
        }
        #endregion
    }
}
