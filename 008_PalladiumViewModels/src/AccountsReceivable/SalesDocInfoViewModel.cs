/*
 * Backs a customer's sales-document screen. It loads either open and overdue invoices, open orders
 * or open quotes for one customer, shows them in one of two grid layouts, and can email invoices
 * as PDFs. Each Load method stores the document kind in _type, sets visibility flags and labels,
 * and fills SalesDocList (invoices, with a totals row at index 0) or SalesDocAdvList (orders and
 * quotes). The selection commands read the chosen row's document number, and SalesDocBoth raises
 * an open-event picked by _type and number prefix, so the view does the navigation. Emailing walks
 * SalesDocList past the totals row, renders each qualifying "IN-" invoice to a PDF in the internet
 * cache, can append POD files from CreatePODFiles, and sends the files in one mail. It relies on
 * an invoice load having run first.
 */
using System.Collections.Generic;
using System.Linq;
using System.Transactions;
using System.ComponentModel.DataAnnotations;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.CustomControls;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Expressions.ExpressionObjectModel;
using GrapeCity.ActiveReports.Export.Pdf.Section;
using System;
using Palladium.ViewModels.ReportViewer;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Settings;
using System.Collections.ObjectModel;
using System.IO;
using System.Windows;

namespace Palladium.ViewModels.AccountsReceivable
{
    public class SalesDocInfoViewModel : BaseViewModel
    {
        /// <summary>
        /// Handler signatures the view must match; the string is the document number taken from the
        /// selected row, and the enum tells the handler which kind of form to open.
        /// </summary>
        public delegate void DlgtOpenSales(ARSalesType invoice, string documentNumber);
        public delegate void DlgtOpenSalesOrder(ARSalesType salesOrder, string documentNumber);
        public delegate void DlgtOpenSalesQuotes(string documentNumber);
        /// <summary>
        /// The flag is true to expand every grid row and false to collapse them, as raised by
        /// CollapseExpandAll.
        /// </summary>
        public delegate void dlgtExpandAll(bool isExpandAll);
        public delegate void DlgtOpenWorkshopForms(WSTransactionType transaction, string documentNumber);
        public delegate void DlgtEmailPDFSelectedTabInformation();
        /// <summary>
        /// Raised with no arguments at the very start of EmailSalesDocInfo, before any invoice PDF
        /// is built; the AccountInformation.pdf path is queued right after it in every case.
        /// </summary>
        public event DlgtEmailPDFSelectedTabInformation EventEmailPDFSelectedTabInformation;

        #region Variables

        /// <summary>
        /// Set only by LoadOutstandingOverdueInvoices; the order and quote loads pass their
        /// argument straight to GetCustomerDescription instead.
        /// </summary>
        string _custName;
        string _customerNumber;
        string _custDescription;

        string _title;

        string _currency;
        string _requiredDateHeader;
        string _totalLast;
        string _collapseExpand;

        /// <summary>
        /// DocNumber is written by SalesDocSelect and DocumentNumber by SalesDocAdvSelect; each
        /// holds the last number handed to SalesDocBoth, or an empty string when the selection had
        /// none.
        /// </summary>
        public string DocNumber, DocumentNumber;
        /// <summary>
        /// Records which list is on screen; SalesDocBoth uses it to decide which prefix rules and
        /// events apply to a selected number.
        /// </summary>
        enum DocType { InvoiceDoc, OrderDoc, QuotDoc }
        DocType _type;

        public RelayCommand CollapseExpandCommand { get; set; }
        List<string> _emailList;

        bool _isBarManagerVisible;
        bool _isLastTotalVisible;
        bool _isOrdersGridVisible;
        bool _isQuotesGridVisible;
        string _expandAllBtnName;
        string _expandCollapseToolTip;
        bool _isBarRowVisible;
        string _selectedEmail;
        decimal _totalTop;
        decimal _totalAmount;
        decimal _totalCurrentDue;
        decimal _totalOverdue;

        /// <summary>
        /// The invoice report currently being rendered by EmailSalesDocInfo; it is rebuilt for each
        /// invoice and set to null after that invoice's PDF is exported.
        /// </summary>
        public PageDocument report;
        #endregion

        #region Properties

        public string Title
        {
            get { return _title; }
            set { _title = value; RaisePropertyChanged("Title"); }
        }

        bool _isGridSalesDocsVisible = true;
        public bool IsGridSalesDocsVisible
        {
            get
            {
                return _isGridSalesDocsVisible;
            }
            set
            {
                _isGridSalesDocsVisible = value;
                RaisePropertyChanged("IsGridSalesDocsVisible");
            }
        }

        bool _isGridSalesDocsAdvVisible = true;
        public bool IsGridSalesDocsAdvVisible
        {
            get
            {
                return _isGridSalesDocsAdvVisible;
            }
            set
            {
                _isGridSalesDocsAdvVisible = value;
                RaisePropertyChanged("IsGridSalesDocsAdvVisible");
            }
        }

        public bool IsBarManagerVisible
        {
            get { return _isBarManagerVisible; }
            set { _isBarManagerVisible = value; RaisePropertyChanged("isBarManagerVisible");  }
        }

        bool _isEmailVisible = true;
        public bool IsEmailVisible
        {
            get
            {
                return _isEmailVisible;
            }
            set
            {
                _isEmailVisible = value;
                RaisePropertyChanged("IsEmailVisible");
            }
        }

        bool _isEmailBtnVisible = true;
        public bool IsEmailBtnVisible
        {
            get
            {
                return _isEmailBtnVisible;
            }
            set
            {
                _isEmailBtnVisible = value;
                RaisePropertyChanged("IsEmailBtnVisible");
            }
        }

        public bool IsLastTotalVisible
        {
            get { return _isLastTotalVisible; }
            set { _isLastTotalVisible = value; RaisePropertyChanged("IsLastTotalVisible"); }
        }

        public string CustomerNumber
        {
            get { return _customerNumber; }
            set { _customerNumber = value; RaisePropertyChanged("CustomerNumber"); }
        }

        public string CustDescription
        {
            get { return _custDescription; }
            set { _custDescription = value; RaisePropertyChanged("CustDescription"); }
        }
        
        /// <summary>
        /// EmailSalesDocInfo compares this with the first EmailList entry (email every "IN-"
        /// invoice) and with the literal "Overdue Invoices" (email only "IN-" invoices with an
        /// overdue amount above zero); any other value queues no invoices.
        /// </summary>
        public string SelectedEmail
        {
            get { return _selectedEmail; }
            set { _selectedEmail = value; RaisePropertyChanged("SelectedEmail"); }
        }

        /// <summary>
        /// Filled from the customer record, and passed to FormatCurrencyToNumber when the overdue
        /// filter reads each row's Overdue value.
        /// </summary>
        public string Currency
        {
            get { return _currency; }
            set { _currency = value; RaisePropertyChanged("Currency"); }
        }
        
        public string RequiredDateHeader
        {
            get
            {
                return _requiredDateHeader;
            }
            set
            {
                _requiredDateHeader = value;
                RaisePropertyChanged("RequiredDateHeader");
            }
        }

        /// <summary>
        /// Header for the last total column: "Outstanding" after LoadOpenOrders, "Total" after
        /// LoadQuotes.
        /// </summary>
        public string TotalLast
        {
            get { return _totalLast; }
            set
            {
                _totalLast = value; 
                RaisePropertyChanged("TotalLast");
            }
        }

        /// <summary>
        /// Its text also serves as the toggle state: CollapseExpandAll reads the backing field to
        /// decide whether the next click expands or collapses.
        /// </summary>
        public string CollapseExpand
        {
            get { return _collapseExpand; }
            set { _collapseExpand = value; RaisePropertyChanged("CollapseExpand"); }
        }

        /// <summary>
        /// The two entries set in the constructor are the only values EmailSalesDocInfo recognises,
        /// so renaming them changes which invoices get emailed.
        /// </summary>
        public List<string> EmailList
        {
            get { return _emailList; }
            set { _emailList = value; RaisePropertyChanged("EmailList"); }
        }
        // Total shown on the top
        public decimal TotalTop
        {
            get { return _totalTop; }
            set { _totalTop = value; RaisePropertyChanged("TotalTop"); }
        }

        // Amount due sum
        public decimal TotalAmount
        {
            get { return _totalAmount; }
            set { _totalAmount = value; RaisePropertyChanged("TotalAmount"); }
        }

        // Current due sum
        public decimal TotalCurrentDue
        {
            get { return _totalCurrentDue; }
            set { _totalCurrentDue = value; RaisePropertyChanged("TotalCurrentDue"); }
        }

        // Overdue sum
        public decimal TotalOverdue
        {
            get { return _totalOverdue; }
            set { _totalOverdue = value; RaisePropertyChanged("TotalOverdue"); }
        }

        /// <summary>
        /// Shared by the orders and quotes layouts; each load replaces the whole collection rather
        /// than adding to it.
        /// </summary>
        private ObservableCollection<OrderDocDTEntity> _salesDocAdvList;
        public ObservableCollection<OrderDocDTEntity> SalesDocAdvList
        {
            get
            {
                return _salesDocAdvList;
            }
            set
            {
                _salesDocAdvList = value;
                RaisePropertyChanged("SalesDocAdvList");
            }
        }

        /// <summary>
        /// After LoadOutstandingOverdueInvoices, index 0 is the totals row (IsSummary true, empty
        /// Document); real invoices start at index 1, which is why EmailSalesDocInfo begins its
        /// loop at 1.
        /// </summary>
        private ObservableCollection<SalesDocInfoEntity> _salesDocList;
        public ObservableCollection<SalesDocInfoEntity> SalesDocList
        {
            get
            {
                return _salesDocList;
            }
            set
            {
                _salesDocList = value;
                RaisePropertyChanged("SalesDocList");
            }
        }

        /// <summary>
        /// Row chosen in the invoice grid; SalesDocSelect reads its Document number.
        /// </summary>
        private SalesDocInfoEntity _selectedSalesDoc;
        public SalesDocInfoEntity SelectedSalesDoc
        {
            get
            {
                return _selectedSalesDoc;
            }
            set
            {
                _selectedSalesDoc = value;
                RaisePropertyChanged("SelectedSalesDoc");
            }
        }

        /// <summary>
        /// Row chosen in the orders or quotes grid; SalesDocAdvSelect reads its DocumentNumber.
        /// </summary>
        private OrderDocDTEntity _selectedSalesDocAdv;
        public OrderDocDTEntity SelectedSalesDocAdv
        {
            get
            {
                return _selectedSalesDocAdv;
            }
            set
            {
                _selectedSalesDocAdv = value;
                RaisePropertyChanged("SelectedSalesDocAdv");
            }
        }

        public bool IsOrdersGridVisible
        {
            get { return _isOrdersGridVisible; }
            set
            {
                _isOrdersGridVisible = value; RaisePropertyChanged("IsOrdersGridVisible");
            }
        }

        public bool IsQuotesGridVisible
        {
            get { return _isQuotesGridVisible; }
            set
            {
                _isQuotesGridVisible = value; RaisePropertyChanged("IsQuotesGridVisible");
            }
        }

        public string ExpandCollapseToolTip
        {
            get { return _expandCollapseToolTip; }
            set
            {
                _expandCollapseToolTip = value;
                RaisePropertyChanged(() => ExpandCollapseToolTip);
            }
        }

        public bool IsBarRowVisible
        {
            get { return _isBarRowVisible; }
            set
            {
                _isBarRowVisible = value;
                RaisePropertyChanged(() => IsBarRowVisible);
            }
        }

        /// <summary>
        /// When true, EmailSalesDocInfo adds each emailed invoice's POD documents, written to disk
        /// by CreatePODFiles, to the mail attachments.
        /// </summary>
        bool _isAttachPods;
        public bool IsAttachPods
        {
            get { return _isAttachPods; }
            set
            {
                _isAttachPods = value;
                RaisePropertyChanged(() => IsAttachPods);
            }
        }
        #endregion

        #region Commands
        /// <summary>
        /// The two selection commands open the picked document, one per grid layout; RefreshCommand
        /// is bound to EmailSalesDocInfo in the constructor.
        /// </summary>
        public RelayCommand SalesDocSelectedCommand { get; set; }
        public RelayCommand SalesDocAdvSelectedCommand { get; set; }
        public RelayCommand RefreshCommand { get; set; }
        #endregion

        #region Dialogs
        /// <summary>
        /// Raised by SalesDocBoth; an event with no subscriber is skipped, so nothing opens.
        /// </summary>
        public event DlgtOpenSales EventOpenSales;
        public event DlgtOpenSalesOrder EventOpenSalesOrder;
        public event DlgtOpenSalesQuotes EventOpenSalesQuotes;
        public event dlgtExpandAll eventExpandAll;
        public event DlgtOpenWorkshopForms EventOpenWorkshopForms;
        #endregion

        #region Properties

        private SalesDocInfoDB _salesDocInfoDB;
        /// <summary>
        /// Customer record from the latest GetCustomerDescription call; EmailSalesDocInfo reads its
        /// INVFormDocName for the form lookup and its Email as the recipient.
        /// </summary>
        private CustomerEntity _getCustomerDescription;

        #endregion

        #region Constructor

        /// <summary>
        /// Creates the repositories used for loading and emailing, sets default labels and wires
        /// the commands; the collapse label starts at "Expand All", so the first CollapseExpandAll
        /// call expands.
        /// </summary>
        public SalesDocInfoViewModel()
        {
            _deliveryAdviceDB = new DeliveryAdviceDB();
            _defaultCompanyOptions = new CoOptEntity();
            _contractBillingDB = new ContractBillingDB();
            _salesDB = new SalesDB();

            _salesDocInfoDB = new SalesDocInfoDB();
            _freehandQuotesDB = new FreehandQuotesDB();
            pODPathList = new List<string>();
            Title = "Overdue Invoices";
            RequiredDateHeader = "Required Date";
            CollapseExpand = "Expand All";
            CollapseExpandCommand = new RelayCommand(CollapseExpandAll);
            SalesDocSelectedCommand = new RelayCommand(SalesDocSelect);
            SalesDocAdvSelectedCommand = new RelayCommand(SalesDocAdvSelect);
            // The refresh command runs the email routine, not a reload.
            RefreshCommand = new RelayCommand(EmailSalesDocInfo);
            EmailList = new List<string>() { "All Invoices","Overdue Invoices" };
            ExpandCollapseToolTip = "Expand All";
        }

        #endregion

        #region Methods
        #region SalesDocInfo.cs methods

        /// <summary>
        /// Shows the invoice layout, loads the customer's open and overdue invoices as of the
        /// session date, and prepends a totals row. Errors are shown in a dialog instead of being
        /// thrown to the caller.
        /// </summary>
        public async void LoadOutstandingOverdueInvoices(string customerName, bool IsFromWorkshop)
        {
            _custName = customerName;
            _type = DocType.InvoiceDoc;

            IsGridSalesDocsAdvVisible = false;
            IsGridSalesDocsVisible = true;
            IsOrdersGridVisible = false;
            IsQuotesGridVisible = false;
            IsBarManagerVisible = false;
            IsBarRowVisible = false;
            IsEmailVisible = true;
            IsEmailBtnVisible = true;
            // Not awaited, but GetCustomerDescription sets CustomerNumber before its first await,
            // so the invoice query below already uses the new number; Currency and CustDescription
            // are filled when that request finishes.
            GetCustomerDescription(_custName);
            // Defaults the email choice to "All Invoices", the first entry.
            SelectedEmail = EmailList.FirstOrDefault();

            try
            {
                Title = "Open & Overdue Invoices";
                var result = await _salesDocInfoDB.GetOverdueInvoices(CustomerNumber, mSysVariables.dteSessionDate, IsFromWorkshop);

                SalesDocList = new ObservableCollection<SalesDocInfoEntity>(result);
                // The sums are taken before the totals row is inserted, so that row is not counted
                // in its own totals; for invoices with Total 100 and 50, TotalTop is 150.
                TotalTop = SalesDocList.Sum(a => a.Total);
                TotalAmount = SalesDocList.Sum(a => a.AmountDue);
                TotalCurrentDue = SalesDocList.Sum(a => a.CurrentDue);
                TotalOverdue = SalesDocList.Sum(a => a.Overdue);                
                // Totals row at index 0; its empty Document makes SalesDocSelect ignore clicks on
                // it.
                SalesDocList.Insert(0, new SalesDocInfoEntity()
                {
                    Document = string.Empty,
                    Reference = string.Empty,
                    DocumentDate = null,
                    RequiredDate = null,
                    Total = TotalTop,
                    AmountDue = TotalAmount,
                    CurrentDue = TotalCurrentDue,
                    Overdue = TotalOverdue,
                    DueDate = null,
                    IsSummary = true,
                    Term = string.Empty
                });
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Switches to the orders layout and loads open orders for the given customer number into
        /// SalesDocAdvList; emailing is hidden for this view.
        /// </summary>
        public async void LoadOpenOrders(string customerName)
        {
            _type = DocType.OrderDoc;
            IsGridSalesDocsVisible = false;
            IsOrdersGridVisible = true;
            IsQuotesGridVisible = false;
            IsBarRowVisible = true;
            GetCustomerDescription(customerName);
            try
            {
                Title = "Open Orders";
                IsEmailVisible = false;
                IsEmailBtnVisible = false;
                RequiredDateHeader = "Required Date";
                TotalLast = "Outstanding";
                IsLastTotalVisible = true;
                var result = await _salesDocInfoDB.GetOpenOrders(CustomerNumber);

                SalesDocAdvList = new ObservableCollection<OrderDocDTEntity>(result);
                // The grid is treated as expanded after loading, so the toggle offers "Collapse
                // All" and its next click collapses.
                CollapseExpand = "Collapse All";
                ExpandCollapseToolTip = "Collapse All";
                
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Same flow as LoadOpenOrders, but loads quotes and labels the last total column "Total".
        /// </summary>
        public async void LoadQuotes(string customerName)
        {
            _type = DocType.QuotDoc;
            IsGridSalesDocsVisible = false;
            IsOrdersGridVisible = false;
            IsQuotesGridVisible = true;
            IsBarRowVisible = true;
            GetCustomerDescription(customerName);
            try
            {
                Title = "Open Quotes";
                IsEmailVisible = false;
                IsEmailBtnVisible = false;
                RequiredDateHeader = "Required Date";
                TotalLast = "Total";
                IsLastTotalVisible = true;
                var result = await _salesDocInfoDB.GetQuotes(CustomerNumber);

                SalesDocAdvList = new ObservableCollection<OrderDocDTEntity>(result);
                CollapseExpand = "Collapse All";
                ExpandCollapseToolTip = "Collapse All";

               
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Stores the number in CustomerNumber right away, then fetches the customer record and
        /// copies its currency and description into bound properties; failures are shown in a
        /// dialog.
        /// </summary>
        private async void GetCustomerDescription(string customerNumber)
        {
            CustomerNumber = customerNumber;
          
            try
            {
                _getCustomerDescription = await _salesDocInfoDB.GetCustomerDescription(CustomerNumber);

                Currency = _getCustomerDescription.Currency;
                CustDescription = _getCustomerDescription.Description;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Flips the label and tooltip and tells the view which way to go; e.g. with the label
        /// "Collapse All" (after an order load) it sets "Expand All" and raises
        /// eventExpandAll(false).
        /// </summary>
        public void CollapseExpandAll()
        {
            if(_collapseExpand.Trim() == "Expand All")
            {
                CollapseExpand = "Collapse All";
                ExpandCollapseToolTip = "Collapse All";
                eventExpandAll(true);
            }
            else
            {
                CollapseExpand = "Expand All";
                ExpandCollapseToolTip = "Expand All";
                eventExpandAll(false);
            }
        }

        /// <summary>
        /// Opens the selected invoice row; a missing list, no selection, or a row with an empty
        /// Document (such as the totals row) does nothing.
        /// </summary>
        public void SalesDocSelect()
        {
            if (SalesDocList == null)
            {
                return;
            }
            DocNumber = SelectedSalesDoc != null ? SelectedSalesDoc.Document : string.Empty;
            if (string.IsNullOrEmpty(DocNumber))
            {
                return;
            }
            SalesDocBoth(DocNumber);
        }

        /// <summary>
        /// Opens the selected order or quote row, with the same guards as SalesDocSelect.
        /// </summary>
        public void SalesDocAdvSelect()
        {
            if (SalesDocAdvList == null)
            {
                return;
            }

            DocumentNumber = SelectedSalesDocAdv != null ? SelectedSalesDocAdv.DocumentNumber : string.Empty;
            
            if (string.IsNullOrEmpty(DocumentNumber))
            {
                return;
            }

            SalesDocBoth(DocumentNumber);
        }

        /// <summary>
        /// Routes a number to an open-event by _type and prefix. Invoices: "IJB-100" opens a
        /// workshop invoice, any other number a sales invoice. Orders: "PJB-7" opens a workshop
        /// sales order, others a sales order. Quotes: "QS" opens a sales quote, "QU" a quote
        /// through the sales-order event, "WQ-" a workshop quote.
        /// </summary>
        public void SalesDocBoth(string documentNumber)
        {
            switch (_type)
            {
                case DocType.InvoiceDoc:
                    if (documentNumber.StartsWith("IJB-"))
                    {
                        if (EventOpenWorkshopForms != null)
                            EventOpenWorkshopForms(WSTransactionType.Invoice, documentNumber);
                    }
                    else
                    {
                        if (EventOpenSales != null)
                            EventOpenSales(ARSalesType.Invoice, documentNumber);
                    }
                    break;
                case DocType.OrderDoc:
                    if (documentNumber.StartsWith("PJB-"))
                    {
                        if (EventOpenWorkshopForms != null)
                            EventOpenWorkshopForms(WSTransactionType.SalesOrder, documentNumber);
                    }
                    else
                    {
                        if (EventOpenSalesOrder != null)
                            EventOpenSalesOrder(ARSalesType.SalesOrder, documentNumber);
                    }
                    break;
                case DocType.QuotDoc:
                    // Quote numbers matching none of the three prefixes open nothing.
                    if (documentNumber.StartsWith("QS"))
                    {
                        if (EventOpenSalesQuotes != null)
							EventOpenSalesQuotes(documentNumber);
                    }
                    else if (documentNumber.StartsWith("QU"))
                    {
                        if (EventOpenSalesOrder != null)
                            EventOpenSalesOrder(ARSalesType.Quote, documentNumber);
                    }
                    else if (documentNumber.StartsWith("WQ-"))
                    {
                        if (EventOpenWorkshopForms != null)
                            EventOpenWorkshopForms(WSTransactionType.WorkshopQuote, documentNumber);
                    }
                    break;
            }
        }

        /// <summary>
        /// Within this class these repositories are used only to gather invoice data, company data,
        /// company options and customer data for the invoice report parameters.
        /// </summary>
        public DeliveryAdviceDB _deliveryAdviceDB;
        /// <summary>
        /// Replaced with fresh company options for every invoice rendered.
        /// </summary>
        private CoOptEntity _defaultCompanyOptions;

        public ContractBillingDB _contractBillingDB;
        public SalesDB _salesDB;


        /// <summary>
        /// Builds and emails invoice PDFs for the loaded customer. A missing invoice or company
        /// record throws, which jumps to the catch, stops the whole batch and sends no mail;
        /// already exported files stay in the cache.
        /// </summary>
        public async void EmailSalesDocInfo()
        {
            try
            {
                List<string> reportList = new List<string>();
                if (EventEmailPDFSelectedTabInformation != null)
                {
                    EventEmailPDFSelectedTabInformation();
                }
                // Queued without a check that the file exists; it stays first in the list, so the
                // count check at the end needs more than one entry.
                reportList.Add(System.Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\AccountInformation" + ".pdf");
                FormsSets forms = new FormsSets(false, "");
                string formLocation = string.Empty;

                string path = string.Empty;
                // A form path configured for this customer form name and machine wins; a blank or
                // whitespace result falls back to the batch invoice form from FormsSets.
                path = await _salesDocInfoDB.GetFormLocationForEmailSalesDocInfo(_getCustomerDescription.INVFormDocName, Environment.MachineName);
                if (!string.IsNullOrWhiteSpace(path))
                {
                    formLocation = path;
                }
                else
                {
                    formLocation = forms.INVFromEmailBatch;
                }

                // Starts at 1 to skip the totals row inserted at index 0 by
                // LoadOutstandingOverdueInvoices.
                for (int i = 1; i < SalesDocList.Count; i++)
                {
                    var docNumber = SalesDocList[i].Document;
                    if (SelectedEmail == EmailList.FirstOrDefault())
                    {
                        // Only numbers starting "IN-" are rendered; other rows are skipped in both
                        // email modes.
                        if (docNumber.StartsWith("IN-"))
                        {
                            // Set the report file.
                            PageReport pageReport = new PageReport(new FileInfo(formLocation));
                            pageReport.ResourceLocator = new CustomSubreportLocator();
                            report = new PageDocument(pageReport);
                            // Points the report's first data source at the current connection
                            // string, so the report's own queries read the same database as the
                            // application.
                            report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;

                            InvoiceDocEntity invoiceData = await _salesDB.GetInvoiceDoc(docNumber);
                            if (invoiceData == null)
                            {
                                throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                            }
                            CompanyEntity companyInfo = await _contractBillingDB.GetCompanyData();
                            if (companyInfo == null)
                            {
                                throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                            }

                            ParameterValue docParameter = new ParameterValue { Value = docNumber };
                            // Each parameter name must match one defined in the report form; the
                            // values are added to a fresh PageDocument for every invoice.
                            report.Parameters["DocNumber"].Values.Add(docParameter);

                            ParameterValue reportFooter = new ParameterValue { Value = SystemVariables.PL_ReportFooter };
                            report.Parameters["ReportFooter"].Values.Add(reportFooter);

                            ParameterValue logoParameter = new ParameterValue();
                            if (companyInfo.Logo == null)
                            {
                                logoParameter.Value = string.Empty;
                            }
                            else
                            {
                                // The logo travels as Base64 text; a company without a logo sends
                                // an empty string.
                                logoParameter.Value = Convert.ToBase64String(companyInfo.Logo);
                            }
                            report.Parameters["logoPath"].Values.Add(logoParameter);

                            ParameterValue isLogoParameter = new ParameterValue { Value = mSysVariables.PL_LogoARInvoices };
                            report.Parameters["IsLogoDisplayed"].Values.Add(isLogoParameter);

                            // The Account parameter takes the customer name from the invoice
                            // record.
                            ParameterValue accountNumberParameter = new ParameterValue { Value = invoiceData.CustName };
                            report.Parameters["Account"].Values.Add(accountNumberParameter);

                            ParameterValue headerParameter = new ParameterValue();
                            if (docNumber.StartsWith("CN"))
                                headerParameter.Value = "Credit Note";
                            else
                                headerParameter.Value = "TAX INVOICE";
                            report.Parameters["ReportName"].Values.Add(headerParameter);

                            _defaultCompanyOptions = await _deliveryAdviceDB.GetCompanyInformation();
                            ParameterValue parameterIsStockCodes = new ParameterValue { Value = _defaultCompanyOptions.IsCustStockCodes };
                            report.Parameters["IsCustStockCodes"].Values.Add(parameterIsStockCodes);

                            // VAT comes from the loaded customer's record, the same for every
                            // invoice in this batch.
                            var customerData = await _contractBillingDB.GetCustomerData(CustomerNumber);
                            ParameterValue CustVAT = new ParameterValue { Value = customerData.VAT };
                            report.Parameters["CustVAT"].Values.Add(CustVAT);

                            // Export report to pdf.
                            var pdfFile = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\" + docNumber + ".pdf";
                            var vmh = new ActiveReportViewerViewModel { IsRedoVisible = false };
                            var export = new PdfExport();
                            // Writes to the internet cache folder under the document number, e.g.
                            // IN-100 becomes IN-100.pdf, replacing any earlier export of that
                            // invoice.
                            export.Export(report, pdfFile);
                            //If password is set then encrypt pdf file
                            ExportReports.EncryptPDF(pdfFile, CustomerNumber);
                            reportList.Add(pdfFile);

                            if (IsAttachPods)
                            {
                                // Reset before the call because CreatePODFiles assigns the list
                                // only on success; without it a failed lookup would re-attach the
                                // previous invoice's POD files.
                                pODPathList = new List<string>();
                                await CreatePODFiles(docNumber);
                                foreach (string attachmentFile in pODPathList)
                                {
                                    reportList.Add(attachmentFile);
                                }
                            }

                            if (report != null)
                            {
                                report = null;
                            }
                        }
                    }
                    else if (SelectedEmail == "Overdue Invoices")
                    {
                        // Same rendering steps as above, limited to overdue invoices.
                        CurrencyFormat cf = new CurrencyFormat();
                        var value = cf.FormatCurrencyToNumber(SalesDocList[i].Overdue.ToString(), Currency);
                        // Requires the row's overdue amount, parsed for the customer's currency,
                        // to be above zero; a row with Overdue 150 is emailed, one with 0 is
                        // skipped.
                        if (docNumber.StartsWith("IN-") && value > 0)
                        {
                            // Set the report file.
                            PageReport pageReport = new PageReport(new FileInfo(formLocation));
                            pageReport.ResourceLocator = new CustomSubreportLocator();
                            report = new PageDocument(pageReport);
                            report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;

                            InvoiceDocEntity invoiceData = await _salesDB.GetInvoiceDoc(docNumber);
                            if (invoiceData == null)
                            {
                                throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                            }
                            CompanyEntity companyInfo = await _contractBillingDB.GetCompanyData();
                            if (companyInfo == null)
                            {
                                throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                            }

                            ParameterValue docParameter = new ParameterValue { Value = docNumber };
                            report.Parameters["DocNumber"].Values.Add(docParameter);

                            ParameterValue reportFooter = new ParameterValue { Value = SystemVariables.PL_ReportFooter };
                            report.Parameters["ReportFooter"].Values.Add(reportFooter);

                            ParameterValue logoParameter = new ParameterValue();
                            if (companyInfo.Logo == null)
                            {
                                logoParameter.Value = string.Empty;
                            }
                            else
                            {
                                logoParameter.Value = Convert.ToBase64String(companyInfo.Logo);
                            }
                            report.Parameters["logoPath"].Values.Add(logoParameter);

                            ParameterValue isLogoParameter = new ParameterValue { Value = mSysVariables.PL_LogoARInvoices };
                            report.Parameters["IsLogoDisplayed"].Values.Add(isLogoParameter);

                            ParameterValue accountNumberParameter = new ParameterValue { Value = invoiceData.CustName };
                            report.Parameters["Account"].Values.Add(accountNumberParameter);

                            ParameterValue headerParameter = new ParameterValue();
                            if (docNumber.StartsWith("CN"))
                                headerParameter.Value = "Credit Note";
                            else
                                headerParameter.Value = "TAX INVOICE";
                            report.Parameters["ReportName"].Values.Add(headerParameter);

                            _defaultCompanyOptions = await _deliveryAdviceDB.GetCompanyInformation();
                            ParameterValue parameterIsStockCodes = new ParameterValue { Value = _defaultCompanyOptions.IsCustStockCodes };
                            report.Parameters["IsCustStockCodes"].Values.Add(parameterIsStockCodes);

                            var customerData = await _contractBillingDB.GetCustomerData(CustomerNumber);
                            ParameterValue CustVAT = new ParameterValue { Value = customerData.VAT };
                            report.Parameters["CustVAT"].Values.Add(CustVAT);

                            // Export report to pdf.
                            var pdfFile = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\" + docNumber + ".pdf";
                            var vmh = new ActiveReportViewerViewModel { IsRedoVisible = false };
                            var export = new PdfExport();
                            export.Export(report, pdfFile);
                            //If password is set then encrypt pdf file
                            ExportReports.EncryptPDF(pdfFile, CustomerNumber);
                            reportList.Add(pdfFile);

                            if (IsAttachPods)
                            {
                                pODPathList = new List<string>();
                                await CreatePODFiles(docNumber);
                                foreach (string attachmentFile in pODPathList)
                                {
                                    reportList.Add(attachmentFile);
                                }
                            }

                            if (report != null)
                            {
                                report = null;
                            }
                        }
                    }
                }

                // More than one entry means at least one invoice PDF or POD file was added after
                // the account-information path.
                if (reportList.Count > 1)
                {
                    Email email = new Email();
                    // Sends to the customer record's email address with the company name in the
                    // subject, the overdue-invoices body text from FormsSets, and every queued
                    // file attached.
                    email.SendMail(_getCustomerDescription.Email, "Invoice from: " + mSysVariables.PL_CurrentCompanyName, forms.ReceivablesEmailOverdueInvoices, string.Empty, reportList, null);
                }
                else
                {
                    // Raised only when no invoice was queued for attaching.
                    throw new InvalidUserOperationException(SystemVariables.NoSalesDocToEmail);
                }
            }
            catch (Exception ex)
            {
                // Every failure in the routine, including the no-documents case, ends here and is
                // shown in a dialog rather than thrown.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Fetches the POD documents stored for one document number, writes each to the internet
        /// cache and publishes their paths in pODPathList; errors are shown in a dialog and leave
        /// the list unchanged.
        /// </summary>
        public async System.Threading.Tasks.Task CreatePODFiles(string documentNumber)
        {
            try
            {
                // Counter for file suffixes: the first file gets none, later ones get 2, 3 and so
                // on.
                int x = 1;
                List<string> pathList = new List<string>();
                DocumentEntity documentationEntity = new DocumentEntity();

                documentationEntity.DocumentNumber = documentNumber;
                documentationEntity.Type = "POD";

                // The search result is copied into a new list before it is enumerated.
                foreach (DocumentEntity documentEntity in new
                List<DocumentEntity>(await _freehandQuotesDB.DocumentsSearch(documentationEntity)))
                {
                    string filExtension = Path.GetExtension(documentEntity.FileName);
                    // Keeps each stored file's extension; for IN-100 with files a.pdf and b.png
                    // this gives IN-100_POD.pdf and IN-100_POD2.png.
                    var file = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\" + documentNumber + "_POD" + (x > 1 ? x.ToString() : string.Empty) + filExtension;

                    // Overwrites any file of the same name left by an earlier run.
                    File.WriteAllBytes(file, documentEntity.File);
                    pathList.Add(file);
                    x = x + 1;
                }
                // Assigned only after every file is written, so a failure part-way publishes none
                // of this call's paths.
                pODPathList = pathList;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        /// <summary>
        /// Paths of the POD files for the invoice currently being emailed; EmailSalesDocInfo resets
        /// it before each CreatePODFiles call and reads it afterwards.
        /// </summary>
        List<string> pODPathList;

        /// <summary>
        /// Used here only for the POD document search in CreatePODFiles.
        /// </summary>
        FreehandQuotesDB _freehandQuotesDB;

        #endregion
    }
}
