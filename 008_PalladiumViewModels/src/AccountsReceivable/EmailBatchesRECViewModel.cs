/*
 * Drives a screen that lists saved invoices, orders or quotes filtered by document type, batch
 * status, date range and customer text, and lets the user tick rows to email or remove them.
 * Filter setters and commands all lead into RefreshForm, which refills the grid from the
 * repository. The _isFormLoad and _isSuspendRefresh flags block that refresh during start-up and
 * while emailing. Emailing either hands each ticked row to a new SalesViewModel, or renders each
 * document to a PDF with ActiveReports and sends one mail per customer with that customer's PDFs
 * attached. The selected document type is read again at each step (query, form choice, sender,
 * address field), so it steers the whole run.
 */
using GalaSoft.MvvmLight.Command;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Export.Pdf.Section;
using GrapeCity.ActiveReports.Expressions.ExpressionObjectModel;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.ReportViewer;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Linq.Expressions;
using System.Collections.ObjectModel;
using System.Windows.Forms;
using Palladium.Entities;
using Palladium.Entities.AccountsReceivable;
using System.Threading.Tasks;


namespace Palladium.ViewModels.AccountsReceivable
{
    public  class EmailBatchesRECViewModel : BaseViewModel
    {

        #region Delegates

        /// <summary>
        /// The view supplies the handler, which returns true when the user picked a customer;
        /// CustomerFilterClick refreshes the grid only in that case, and with no handler attached
        /// the lookup command does nothing.
        /// </summary>
        public delegate bool DlgtOpenCustomerPickerForm();
        public event DlgtOpenCustomerPickerForm EventOpenCustomerPickerForm;


        #endregion


        #region Declarations

        /// <summary>
        /// True only while EmailBatchesRECLoad assigns its defaults, so the setters that call
        /// RefreshForm do not query the database once per property during start-up.
        /// </summary>
        private bool _isFormLoad;
        /// <summary>
        /// Held true for the whole of EmailSelectedClick, so any RefreshForm call in that time
        /// returns at once and leaves the grid rows and their IsRowSelected flags in place while
        /// the emailing loops still enumerate that same collection.
        /// </summary>
        private bool _isSuspendRefresh;
        EmailBatchesRECDB _emailBatchesRECDB = null;
        /// <summary>
        /// One shared collection that GenerateInvoice and GenerateDocument each reload with
        /// LoadData for the document type they need before scanning it.
        /// </summary>
        FormDocSets _formDocSets = null;
        /// <summary>
        /// Holds the report built by the latest GenerateInvoice or GenerateDocument call; each
        /// render replaces it, so after a batch it refers to the final document only.
        /// </summary>
        public PageDocument report = null;
        /// <summary>
        /// Repository handles are created once in the constructor and reused for every render in a
        /// batch.
        /// </summary>
        public ContractBillingDB _contractBillingDB = null;
        public SalesDB _salesDB = null;
        public DeliveryAdviceDB _deliveryAdviceDB = null;
        public CreateQuotationDB _createQuotationDB = null;

        #endregion

        #region Public properties
        /// <summary>
        /// StartDate and EndDate are the grid's date filter; StartDateMax and EndDateMax cap both
        /// pickers, and the load sets those caps to the end of the current year.
        /// </summary>
        public DateTime StartDate
        {
            get => _startDate;
            set
            {
                _startDate = value;
                RaisePropertyChanged(() => StartDate);
            }
        }

        public DateTime EndDate
        {
            get => _endDate;
            set
            {
                _endDate = value;
                RaisePropertyChanged(() => EndDate);
            }
        }

        public DateTime StartDateMax
        {
            get => _startDateMax;
            set
            {
                _startDateMax = value;
                RaisePropertyChanged(() => StartDateMax);
            }
        }

        public DateTime EndDateMax
        {
            get => _endDateMax;
            set
            {
                _endDateMax = value;
                RaisePropertyChanged(() => EndDateMax);
            }
        }
        public ObservableCollection<string> StatusList
        {
            get => _statusList;
            set
            {
                _statusList = value;
                RaisePropertyChanged(() => StatusList);
            }
        }

        /// <summary>
        /// Setting the status reloads the grid through RefreshForm, unless start-up or an email run
        /// has suspended refreshing.
        /// </summary>
        public string SelectedStatus
        {
            get => _selectedStatus;
            set
            {
                _selectedStatus = value;
                RaisePropertyChanged(() => SelectedStatus);
                RefreshForm();
            }
        }
        public ObservableCollection<string> DocumentList
        {
            get => _documentList;
            set
            {
                _documentList = value;
                RaisePropertyChanged(() => DocumentList);
            }
        }

        /// <summary>
        /// Like SelectedStatus, this reloads the grid; during emailing the same value also picks
        /// the report form, the sender address and which customer email field is used.
        /// </summary>
        public string SelectedDocument
        {
            get => _selectedDocument;
            set
            {
                _selectedDocument = value;
                RaisePropertyChanged(() => SelectedDocument);
                RefreshForm();
            }
        }

        /// <summary>
        /// Label text for the batch check box, taken from SystemVariables when the screen loads.
        /// </summary>
        public string BatchCheckLabel
        {
            get => _batchCheckLabel;
            set
            {
                _batchCheckLabel = value;
                RaisePropertyChanged(() => BatchCheckLabel);
            }
        }

        /// <summary>
        /// Pushes the new value onto every row loaded now; rows added by a later refresh start
        /// unticked because RefreshForm creates them with IsRowSelected false.
        /// </summary>
        public bool IsSelectAll
        {
            get => _isSelectAll;
            set
            {
                _isSelectAll = value;
                RaisePropertyChanged(() => IsSelectAll);
                foreach (InvoiceOrderDetailsEntity b in EmailDocumentGridEntities)
                    b.IsRowSelected = value;
            }
        }
        /// <summary>
        /// RefreshForm clears and refills this same collection rather than assigning a new one, so
        /// bindings to it stay attached.
        /// </summary>
        public ObservableCollection<InvoiceOrderDetailsEntity> EmailDocumentGridEntities
        {
            get => _emailDocumentGridEntities;
            set
            {
                _emailDocumentGridEntities = value;
                RaisePropertyChanged(() => EmailDocumentGridEntities);
            }
        }
        public InvoiceOrderDetailsEntity SelectedEmailDocument
        {
            get => _selectedEmailDocument;
            set
            {
                _selectedEmailDocument = value;
                RaisePropertyChanged(() => SelectedEmailDocument);
            }
        }
        /// <summary>
        /// Besides storing the customer filter that RefreshForm passes to the repository, the
        /// setter enables the clear button whenever the text is non-empty and disables it
        /// otherwise.
        /// </summary>
        public string CustomerNameText
        {
            get => _customerNameText;
            set
            {
                _customerNameText = value;

                if (!string.IsNullOrEmpty(_customerNameText) && _customerNameText.Length > 0)
                {
                    IsClearCustLookupEnable = true;
                }
                else
                {
                    IsClearCustLookupEnable = false;
                }

                RaisePropertyChanged(() => CustomerNameText);
            }
        }
        public bool IsClearCustLookupEnable
        {
            get => _isClearCustLookupEnable;
            set
            {
                _isClearCustLookupEnable = value;
                RaisePropertyChanged(() => IsClearCustLookupEnable);
            }
        }
        /// <summary>
        /// When true, EmailSelectedClick renders PDFs itself and groups them into one mail per
        /// customer; when false, each ticked row is emailed separately through SalesViewModel.
        /// </summary>
        public bool IsCheckedBatch
        {
            get => _isCheckedBatch;
            set
            {
                _isCheckedBatch = value;
                RaisePropertyChanged(() => IsCheckedBatch);
            }
        }
        #endregion

        #region Form Commands

        /// <summary>
        /// Gets the RefreshCommand.
        /// </summary>
        public RelayCommand RefreshCommand { get; set; }
        public RelayCommand CustLookupCommand { get; set; }
        public RelayCommand ClearCustLookupCommand { get; set; }
        /// <summary>
        /// RemoveSelectedCommand, EmailSelectedCommand and EmailDocGridRowDoubleClickCommand are
        /// wired in the constructor, and each of their handlers catches its own exceptions and
        /// shows them through ErrorDialog.
        /// </summary>
        public RelayCommand RemoveSelectedCommand { get; set; }
        public RelayCommand PrintSelectedCommand { get; set; }
        public RelayCommand EmailSelectedCommand { get; set; }
        public RelayCommand EmailDocGridRowDoubleClickCommand { get; set; }
        #endregion


        private string _customerNameText = string.Empty;
        private DateTime _startDate;
        private DateTime _endDate;
        private DateTime _startDateMax;
        private DateTime _endDateMax;
        private ObservableCollection<string> _statusList;
        private string _selectedStatus;
        private ObservableCollection<string> _documentList;
        private string _selectedDocument;
        private string _batchCheckLabel;
        private bool _isSelectAll;
        private ObservableCollection<InvoiceOrderDetailsEntity> _emailDocumentGridEntities;
        private InvoiceOrderDetailsEntity _selectedEmailDocument;
        private bool _isClearCustLookupEnable;
        private bool _isCheckedBatch;





        /// <summary>
        /// Creates the repositories and commands, fills both drop-down lists, and only then runs
        /// EmailBatchesRECLoad, because the load assigns SelectedStatus and SelectedDocument, whose
        /// values must already be present in those lists.
        /// </summary>
        public EmailBatchesRECViewModel()
        {
            EmailDocumentGridEntities = new ObservableCollection<InvoiceOrderDetailsEntity>();
            _emailBatchesRECDB = new EmailBatchesRECDB();
            _formDocSets = new FormDocSets();
            _contractBillingDB = new ContractBillingDB();
            _salesDB = new SalesDB();
            _deliveryAdviceDB = new DeliveryAdviceDB();
            _createQuotationDB = new CreateQuotationDB();


            RefreshCommand = new RelayCommand(RefreshClick);
            CustLookupCommand = new RelayCommand(CustomerFilterClick);
            ClearCustLookupCommand = new RelayCommand(ClearCustomerLookup);
            RemoveSelectedCommand = new RelayCommand(RemoveSelectedClick);
            EmailSelectedCommand = new RelayCommand(EmailSelectedClick);
            EmailDocGridRowDoubleClickCommand = new RelayCommand(EmailDocGridRowDoubleClick);
            // The entries are the enum description strings, the same strings
            // GetSelectedDocumentIndex compares against, so changing a description or adding a
            // type means updating that mapping as well.
            DocumentList = new ObservableCollection<string>
            {
                 EnumHelper.GetDescriptionAttribute(DocumentTypeEnum.Invoice, true),
                 EnumHelper.GetDescriptionAttribute(DocumentTypeEnum.Order, true),
                 EnumHelper.GetDescriptionAttribute(DocumentTypeEnum.Quote, true)
            };
            // These are the strings GetSelectedStatusIndex compares with to choose status code 0
            // or 1.
            StatusList = new ObservableCollection<string>
            {
                EnumHelper.GetDescriptionAttribute(StatusBatchEmailEnum.New, true),
                EnumHelper.GetDescriptionAttribute(StatusBatchEmailEnum.Email, true)
            };

            EmailBatchesRECLoad();
        }

        /// <summary>
        /// Sets the default filters: both dates start at the session date and the pickers may not
        /// go past the end of the current year.
        /// </summary>
        private void EmailBatchesRECLoad()
        {
            try
            {
                // Suppresses refreshing while the defaults are assigned; the finally block clears
                // the flag even if an assignment throws.
                _isFormLoad = true;

                StartDate = mSysVariables.dteSessionDate;
                StartDateMax = mSysVariables.dteCurrentYearEnds;
                EndDate = mSysVariables.dteSessionDate; ;
                EndDateMax = mSysVariables.dteCurrentYearEnds;
                // This setter calls RefreshForm, which returns at once because _isFormLoad is
                // still true.
                SelectedStatus = EnumHelper.GetDescriptionAttribute(StatusBatchEmailEnum.New, true);
                BatchCheckLabel = SystemVariables.BatchCheckLabel;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
              
                _isFormLoad = false;
            }
            // Assigned after the flag is cleared, so this setter runs the single initial
            // RefreshForm with every default already in place; for example, the first grid shows
            // new invoices dated on the session date.
            this.SelectedDocument = EnumHelper.GetDescriptionAttribute(DocumentTypeEnum.Invoice, true); ;
        }
        /// <summary>
        /// Validates the range before reloading: a start date after the end date shows a warning
        /// and leaves the grid untouched, while equal dates are accepted and query a single day.
        /// </summary>
        private void RefreshClick()
        {
            try
            {
                if (StartDate > EndDate)
                {
                    MessageBox.Show(SystemVariables.RefreshGridMessageOnDate, SystemVariables.ApplicationProductName,
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                    return;
                }
                RefreshForm();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        /// <summary>
        /// Reloads the grid using the current document type code, status code, date range and
        /// customer text. It is async void, so callers never wait for it and every exception must
        /// be handled inside.
        /// </summary>
        private async void RefreshForm()
        {
            try
            {
                if (_isFormLoad || _isSuspendRefresh)
                {
                    return;
                }
                // Rows are cleared before the query, so when the query returns nothing or throws,
                // the grid ends up empty rather than showing rows from the previous filter.
                EmailDocumentGridEntities.Clear();
                var invoiceOrderDetailsEntities = new ObservableCollection<InvoiceOrderDetailsEntity>(await _emailBatchesRECDB
                              .GetInvoiceOrderDetails(GetSelectedDocumentIndex(), GetSelectedStatusIndex(),
                              StartDate, EndDate, CustomerNameText));

                if (invoiceOrderDetailsEntities != null && invoiceOrderDetailsEntities.Count > 0)
                {
                    foreach (InvoiceOrderDetailsEntity item in invoiceOrderDetailsEntities)
                    {
                        // Each result is copied into a new entity with IsRowSelected false, so
                        // ticks from an earlier load never carry over; only the fields listed here
                        // reach the grid.
                        EmailDocumentGridEntities.Add(new InvoiceOrderDetailsEntity()
                        {
                            IsRowSelected = false,
                            InvDocID = item.InvDocID,
                            JournalDate = item.JournalDate,
                            Required = item.Required,
                            UserName = item.UserName,
                            CustName = item.CustName,
                            Reference = item.Reference,
                            Total = item.Total,

                        });
                    }
                    return;
                }
            }
            catch (Exception ex)
            {
                EmailDocumentGridEntities.Clear();
                ErrorDialog.ShowDialog(ex, false);
            }

        }

        /// <summary>
        /// Maps the selected document description to the code the repository and the emailing steps
        /// use: Invoice gives 0, Order gives 1, and anything else, including Quote or a null
        /// selection, gives 2.
        /// </summary>
        private byte GetSelectedDocumentIndex()
        {

            if (this.SelectedDocument == EnumHelper.GetDescriptionAttribute(DocumentTypeEnum.Invoice, true))
            {
                return 0;

            }
            else if (this.SelectedDocument == EnumHelper.GetDescriptionAttribute(DocumentTypeEnum.Order, true))
            {
                return 1;
            }

            return 2;

        }

        /// <summary>
        /// New gives 0; any other value, including null, gives 1.
        /// </summary>
        private byte GetSelectedStatusIndex()
        {
            if (SelectedStatus == EnumHelper.GetDescriptionAttribute(StatusBatchEmailEnum.New, true))
            {
                return 0;
            }
            return 1;
        }


        /// <summary>
        /// Removes the ticked rows from the email batch for the current document type after the
        /// user confirms.
        /// </summary>
        private async void RemoveSelectedClick()
        {

            try
            {
                // Nothing is ticked, so no confirmation is shown and nothing is removed.
                if (EmailDocumentGridEntities.Where
                            (x => x.IsRowSelected).Count() == 0)
                {
                    return;
                }
                if (MessageBox.Show(string.Format(SystemVariables.EmailSelectedMessage, SystemVariables.PL_NameCustomer), SystemVariables.ApplicationProductName,
                       MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.No)
                {
                    return;
                }

                var documents = EmailDocumentGridEntities.Where(x => x.IsRowSelected).Select(x => x.InvDocID).ToList();
                // The repository receives the document IDs of the ticked rows together with the
                // document-type code from GetSelectedDocumentIndex.
                await _emailBatchesRECDB.RemoverSelectedEmailBatch(EmailDocumentGridEntities.Where(x => x.IsRowSelected)
                 .Select(x => x.InvDocID).ToList(), GetSelectedDocumentIndex());
                // The grid is reloaded here only when mSysVariables.PL_VPNModeOn is set; otherwise
                // the removed rows stay listed until the next refresh.
                if (mSysVariables.PL_VPNModeOn)
                {
                    this.RefreshForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Opens the customer picker through the view's event and reloads the grid only if the
        /// handler reports that a customer was chosen.
        /// </summary>
        private void CustomerFilterClick()
        {
            try
            {
                if (EventOpenCustomerPickerForm != null && EventOpenCustomerPickerForm.Invoke())
                {
                    this.RefreshForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Clearing the text also disables the clear button through the CustomerNameText setter,
        /// then reloads the grid with an empty customer text.
        /// </summary>
        private void ClearCustomerLookup()
        {
            CustomerNameText = string.Empty;
            this.RefreshForm();

        }

        /// <summary>
        /// Emails the ticked rows in one of two ways chosen by IsCheckedBatch. The early returns
        /// for an empty grid or no ticked row happen before the suspend flag is set.
        /// </summary>
        private async void EmailSelectedClick()
        {
            try
            {
                if (EmailDocumentGridEntities == null || EmailDocumentGridEntities.Count == 0)
                {
                    return;
                }
                if (EmailDocumentGridEntities.Where(x => x.IsRowSelected).Count() == 0)
                {
                    return;
                }
                // From here on the finally block clears this flag again, whether the run returns
                // normally or throws.
                _isSuspendRefresh = true;
                byte selectedDoc = 0;
                if (IsCheckedBatch)
                {
                    if (EmailDocumentGridEntities != null && EmailDocumentGridEntities.Where
                     (x => x.IsRowSelected).Count() > 0)
                    {
                        // Only customer name and document number go into the batch list;
                        // everything else is fetched again while rendering.
                        var emailDocumentEntities = new List<SalesDocumentEntity>();
                        foreach (InvoiceOrderDetailsEntity item in EmailDocumentGridEntities.Where
                            (x => x.IsRowSelected))
                        {
                            emailDocumentEntities.Add(new SalesDocumentEntity()
                            {
                                Customer = item.CustName,
                                DocumentNumber = item.InvDocID,
                            });
                        }
                        // The rows are sorted by customer, then document number. Grouping in
                        // EmailInvoicesOrDocument only compares neighbouring rows, so this order
                        // decides which documents share a mail.
                        emailDocumentEntities = emailDocumentEntities.OrderBy(x => x.Customer).ThenBy(x => x.DocumentNumber).ToList();
                        // Invoices are rendered by GenerateInvoice (isDocument false); orders and
                        // quotes share GenerateDocument (isDocument true), which reads the
                        // selected type again to tell them apart.
                        selectedDoc = GetSelectedDocumentIndex();
                        switch (selectedDoc)
                        {
                            case 0:
                                await EmailInvoicesOrDocument(emailDocumentEntities, false);
                                break;
                            case 1:
                                await EmailInvoicesOrDocument(emailDocumentEntities, true);
                                break;
                            case 2:
                                await EmailInvoicesOrDocument(emailDocumentEntities, true);
                                break;

                        }

                        return;
                    }
                }
                else if (EmailDocumentGridEntities != null)
                {
                    // Each ticked row gets its own SalesViewModel of the matching sales type; Load
                    // is awaited before the document is loaded, so rows are handled one after
                    // another. Invoices load with LoadInv, orders and quotes with LoadDocument.
                    if (EmailDocumentGridEntities.Where(x => x.IsRowSelected).Count() > 0)
                    {
                        selectedDoc = GetSelectedDocumentIndex();
                        switch (selectedDoc)
                        {
                            case 0:
                                foreach (InvoiceOrderDetailsEntity item in EmailDocumentGridEntities.Where(x => x.IsRowSelected))
                                {
                                    var quoteViewModel = new SalesViewModel(ARSalesType.Invoice, false, false, false, "", false);
                                    await quoteViewModel.Load();
                                    quoteViewModel.LoadInv(item.InvDocID);
                                    // Set before Email so that SalesViewModel suppresses its
                                    // per-document print and email messages during the loop.
                                    quoteViewModel.IsSupressPrintEmailMessages = true;
                                    quoteViewModel.Email();
                                }
                                break;
                            case 1:
                                foreach (InvoiceOrderDetailsEntity item in EmailDocumentGridEntities.Where(x => x.IsRowSelected))
                                {
                                    var quoteViewModel = new SalesViewModel(ARSalesType.Order, false, false, false, "", false);
                                    await quoteViewModel.Load();
                                    quoteViewModel.LoadDocument(item.InvDocID);
                                    quoteViewModel.IsSupressPrintEmailMessages = true;
                                    quoteViewModel.Email();
                                }
                                break;
                            case 2:
                                foreach (InvoiceOrderDetailsEntity item in EmailDocumentGridEntities.Where(x => x.IsRowSelected))
                                {
                                    var quoteViewModel = new SalesViewModel(ARSalesType.Quote, false, false, false, "", false);
                                    await quoteViewModel.Load();
                                    quoteViewModel.LoadDocument(item.InvDocID);
                                    quoteViewModel.IsSupressPrintEmailMessages = true;
                                    quoteViewModel.Email();
                                }
                                break;

                        }

                        // Non-batch runs end here; the finally block still restores refreshing.
                        return;
                    }
                }
                else
                {
                    return;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Refreshing is allowed again, and as in RemoveSelectedClick the grid is reloaded
                // only when PL_VPNModeOn is set.
                _isSuspendRefresh = false;
                if (mSysVariables.PL_VPNModeOn)
                {
                    this.RefreshForm();
                }
            }
        }

        /// <summary>
        /// Walks the sorted list, collects one PDF path per document, and sends a mail each time
        /// the customer changes and once more after the last row. With rows A/1, A/2, B/3: A/1
        /// opens group A, A/2 joins it, B/3 sends A's mail with two attachments and opens B, and
        /// being last it sends B's mail with one attachment.
        /// </summary>
        private async Task EmailInvoicesOrDocument(List<SalesDocumentEntity> documentList, bool isDocument)
        {
            try
            {
                
                // Starts empty, so the first row with a non-empty customer name differs from it
                // and opens the first group.
                string customer = string.Empty;
                List<string> attachments = new List<string>();
                EmailsBatchEntity _emailsBatchEntity = new EmailsBatchEntity();
                // The 1-based position of the current row; when it equals documentList.Count the
                // open group is sent, and an empty list sends nothing.
                int lastRec = 1;
                foreach (SalesDocumentEntity item in documentList)
                {
                    if (string.Compare(customer, item.Customer) != 0)
                    {
                        // The attachment list is empty only before the first group has collected
                        // anything, so a fresh list is started instead of sending a mail.
                        if (attachments == null || attachments.Count == 0)
                        {
                            attachments = new List<string>();
                        }
                        else
                        {
                            _emailsBatchEntity.Attachments = attachments;
                            FormsSets _formsSets = new FormsSets(false, "");
                            // A new FormsSets and Email object is made for each mail; the message
                            // text comes from FormsSets properties that depend on the document
                            // type.
                            Email newMail = new Email();
                            // Awaits the lookup task. The result is converted to a string, so a
                            // missing address becomes an empty string.
                            string customeremail = Convert.ToString(await GetCustomerEmail(_emailsBatchEntity.Customer));
                            // Invoices use the invoice sender and the ReceivablesEmailSI message;
                            // orders and quotes use the order sender and pick ReceivablesEmailSO
                            // for code 1 and ReceivablesEmailSQ otherwise.
                            if (!isDocument)
                            {
                                newMail.SendMail(customeremail, SystemVariables.EmailFrom, _formsSets.ReceivablesEmailSI, "", _emailsBatchEntity.Attachments, null);
                            }
                            else
                            {
                                newMail.SendMail(customeremail, SystemVariables.OrderFrom, GetSelectedDocumentIndex() == 1 ? _formsSets.ReceivablesEmailSO : _formsSets.ReceivablesEmailSQ, "", _emailsBatchEntity.Attachments, null);
                            }
                            attachments = new List<string>();
                        }
                        customer = item.Customer;
                        // A fresh batch entity per customer carries the name later used for the
                        // email-address lookup.
                        _emailsBatchEntity = new EmailsBatchEntity();
                        _emailsBatchEntity.Customer = customer;
                    }

                    if (!isDocument)
                    {
                        // Each document is rendered to a PDF path. The generate calls are awaited
                        // in turn, so rendering happens in row order.
                        attachments.Add(await GenerateInvoice(item.DocumentNumber, item.Customer));
                    }
                    else
                    {
                        // A failed render shows its own error dialog and returns an empty string,
                        // which is still added to the attachment list.
                        attachments.Add(await GenerateDocument(item.DocumentNumber, item.Customer));
                    }
                    // The final row sends the open group here, because no later change of customer
                    // would trigger it.
                    if (lastRec == documentList.Count)
                    {
                        _emailsBatchEntity.Attachments = attachments;
                        FormsSets _formsSets = new FormsSets(false, "");
                        Email newMail = new Email();
                        string customeremail = Convert.ToString(await GetCustomerEmail(_emailsBatchEntity.Customer));
                        if (!isDocument)
                        {
                            newMail.SendMail(customeremail, SystemVariables.EmailFrom, _formsSets.ReceivablesEmailSI, "", _emailsBatchEntity.Attachments, null);
                        }
                        else
                        {
                            newMail.SendMail(customeremail, SystemVariables.OrderFrom, GetSelectedDocumentIndex() == 1 ? _formsSets.ReceivablesEmailSO : _formsSets.ReceivablesEmailSQ, "", _emailsBatchEntity.Attachments, null);
                        }
                    }
                    lastRec++;
                }
            }
            catch (Exception ex)
            {
                // Any failure ends the whole run; mails already sent for earlier customers stay
                // sent.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Fetches the full customer list on every call and returns the address of the first
        /// customer whose name equals the given one exactly. Invoices use EmailInv, orders and
        /// quotes use Email. An empty list or a failed fetch returns an empty string, while a name
        /// with no match yields null from FirstOrDefault.
        /// </summary>
        private async Task<string> GetCustomerEmail(string customer)
        {
            string email = string.Empty;
            try
            {
                var customerList = new ObservableCollection<CustomerEntity>(await _emailBatchesRECDB
                            .GetCustomerListForEmailBatch());

                if (customerList != null && customerList.Count > 0)
                {
                    if (GetSelectedDocumentIndex() == 0)
                    {
                        email = customerList.Where(x => x.CustomerName == customer).Select(x => x.EmailInv).FirstOrDefault();
                        return email;
                    }
                    else
                    {
                        email = customerList.Where(x => x.CustomerName == customer).Select(x => x.Email).FirstOrDefault();
                    }


                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            return email;
        }

        /// <summary>
        /// Renders one invoice to a PDF and returns its path, or an empty string after showing an
        /// error. The form file is chosen in three steps: the customer's form by name and machine,
        /// then a default tax-invoice form from the form sets, then a fixed fallback from
        /// FormsSets.
        /// </summary>
        private async Task<string> GenerateInvoice(string document, string customer)
        {
            string pathStatement;
            try
            {
                string customerAccount = string.Empty;
                string ORDFormDocName = string.Empty;
                string customervatno = string.Empty;


                CustomerEntity customerEntity = new CustomerEntity();
                // The customer's INVFormDocName is kept in ORDFormDocName; when the customer is
                // not found, the name stays empty for the location query.
                customerEntity = await _emailBatchesRECDB
                                   .GetCustomerForInvoiceEmailBatchesREC(customer);
                if (customerEntity != null)
                {
                    customervatno = customerEntity.VAT;
                    ORDFormDocName = customerEntity.INVFormDocName;
                }


                bool IsDocFormFound = false;
                string formLocation = string.Empty;
                var _formsSets = new Palladium.ViewModels.HelperClasses.FormsSets(false, "");
                // Looks up the form file for this form name on the current machine name; an empty
                // result starts the form-set search below.
                formLocation = await _emailBatchesRECDB.GetFormLocationForEmailBatchesREC(ORDFormDocName, Environment.MachineName);
                if (formLocation == string.Empty)
                {
                    IsDocFormFound = false;
                    new FormDocSets();
                    // Reloads the shared _formDocSets with tax-invoice entries before scanning
                    // them.
                    await _formDocSets.LoadData(false, PL_INV_SO_DocType.TaxInvoice, true, false);
                    // Both tests in this loop accept the same entries, type TaxInvoice with
                    // DocDefault set, whether global or not, so the first such entry in list order
                    // wins and non-default entries are skipped.
                    for (int docSetsCount = 0; docSetsCount <= _formDocSets.Count - 1; docSetsCount++)
                    {
                        if (!_formDocSets[docSetsCount].GlobalDoc)
                        {
                            if ((_formDocSets[docSetsCount].Type != PL_INV_SO_DocType.TaxInvoice) ||
                                !_formDocSets[docSetsCount].DocDefault)
                            {
                                continue;
                            }
                            formLocation = _formDocSets[docSetsCount].Form;
                            IsDocFormFound = true;
                            break;
                        }
                        if (_formDocSets[docSetsCount].GlobalDoc &&
                            _formDocSets[docSetsCount].Type == PL_INV_SO_DocType.TaxInvoice &&
                            _formDocSets[docSetsCount].DocDefault)
                        {
                            formLocation = _formDocSets[docSetsCount].Form;
                            IsDocFormFound = true;
                            break;
                        }
                    }

                    if (!IsDocFormFound)
                    {
                        // With no default form found, document numbers starting with "IJB" use
                        // INDefaultWSIN and all others INVFromEmailBatch.
                        if (document.StartsWith("IJB"))
                        {
                            formLocation = _formsSets.INDefaultWSIN;
                        }
                        else
                        {
                            formLocation = _formsSets.INVFromEmailBatch;
                        }
                    }

                }
                // The form file is loaded as an ActiveReports page report, with resources resolved
                // through CustomSubreportLocator.
                var invoice = new PageReport(new System.IO.FileInfo(formLocation));

                invoice.ResourceLocator = new CustomSubreportLocator();
                report = new PageDocument(invoice);
                // Only the first data source is pointed at the current connection string, so a
                // form must keep its main data source first for its queries to run against the
                // session's database.
                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;

                var txtFooter = new ParameterValue();
                txtFooter.Value = SystemVariables.PL_ReportFooter;
                // The parameter names used from here on must match those defined in whichever form
                // file was chosen above.
                report.Parameters["ReportFooter"].Values.Add(txtFooter);


                // Missing company data stops the render with NoDataFoundException, which the catch
                // turns into an error dialog and an empty path.
                var companyData = await _contractBillingDB.GetCompanyData();
                if (companyData == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }


                // Logo bytes are passed as a Base64 string; with no logo the parameter is an empty
                // string.
                var logoPath = new ParameterValue();
                if (companyData.Logo == null)
                {
                    logoPath.Value = string.Empty;
                }
                else
                {
                    logoPath.Value = Convert.ToBase64String(companyData.Logo);
                }
                report.Parameters["logoPath"].Values.Add(logoPath);



                // The invoice header is fetched only to confirm the document exists; a null result
                // aborts the render.
                var headerData = await _salesDB.GetInvoiceDoc(document);
                if (headerData == null)
                {
                    throw new NoDataFoundException(SystemVariables.OrderInfoMissing);
                }

                // Numbers starting with "IJB" get the company name, notes from
                // GetWSInvoiceDataFromCode and the customer name; all others get the customer VAT
                // number, the stock-code option and the account.
                if (document.StartsWith("IJB"))
                {
                    var txtCompanyName = new ParameterValue();
                    txtCompanyName.Value = companyData.Name;
                    report.Parameters["CoName"].Values.Add(txtCompanyName);

                    ProcessDocEntity docEntity = await _createQuotationDB.GetWSInvoiceDataFromCode(document);

                    var txtNote = new ParameterValue();
                    txtNote.Value = docEntity.Notes;
                    report.Parameters["strNote"].Values.Add(txtNote);


                    var txtCustomerName = new ParameterValue();
                    txtCustomerName.Value = customer;
                    report.Parameters["CustomerName"].Values.Add(txtCustomerName);

                }
                else
                {
                    var customerData = await _contractBillingDB.GetCustomerData(customer);
                    var vatNo = new ParameterValue();
                    vatNo.Value = customerData.VAT;
                    report.Parameters["CustVAT"].Values.Add(vatNo);

                    CoOptEntity _defaultCompanyOptions = new CoOptEntity();
                    _defaultCompanyOptions = await _deliveryAdviceDB.GetCompanyInformation();
                    var isCustStockCodes = new ParameterValue();
                    isCustStockCodes.Value = _defaultCompanyOptions.IsCustStockCodes;
                    report.Parameters["IsCustStockCodes"].Values.Add(isCustStockCodes);

                    var cBAccount = new ParameterValue();
                    cBAccount.Value = customer;
                    report.Parameters["Account"].Values.Add(cBAccount);

                }

                // Numbers starting with "CN" are titled Credit Note, every other number TAX
                // INVOICE.
                var pgReportName = new ParameterValue();
                if (document.StartsWith("CN"))
                    pgReportName.Value = "Credit Note";
                else
                    pgReportName.Value = "TAX INVOICE";
                report.Parameters["ReportName"].Values.Add(pgReportName);

                var txtDocNumber = new ParameterValue();
                txtDocNumber.Value = document;
                report.Parameters["DocNumber"].Values.Add(txtDocNumber);

                // The file is named after the document number in the internet-cache folder, so
                // rendering the same number again overwrites the earlier PDF.
                pathStatement = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\" + document + ".pdf";

                var viewer = new ActiveReportViewerViewModel();

                viewer.IsRedoVisible = false;
                var pdf = new PdfExport();
                pdf.Export(report, pathStatement);
                // The exported file goes through ExportReports.EncryptPDF before its path is
                // returned for attaching.
                ExportReports.EncryptPDF(pathStatement, "");

                return pathStatement;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            return "";
        }

        /// <summary>
        /// Renders an order or a quote to a PDF, chosen by the current document type code (1 is an
        /// order, anything else a quote), and returns its path, or an empty string after an error
        /// dialog.
        /// </summary>
        private async Task<string> GenerateDocument(string document, string customer)
        {
            string pathStatement;
            try
            {
                string customerAccount = string.Empty;
                string ORDFormDocName = string.Empty;
                string customervatno = string.Empty;

                CustomerEntity customerEntity = new CustomerEntity();
                // The customer's ORDFormDocName is used for both orders and quotes.
                customerEntity = await _emailBatchesRECDB
                                   .GetCustomerForOrderEmailBatchesREC(customer);
                if (customerEntity != null)
                {
                    customervatno = customerEntity.VAT;
                    ORDFormDocName = customerEntity.ORDFormDocName;
                }


                var formLocation = string.Empty;
                var _formsSets = new Palladium.ViewModels.HelperClasses.FormsSets(false, "");

                // Both branches follow the same three-step form choice as GenerateInvoice, using
                // SalesOrder or SalesQuote entries and SOFromEmailBatch or SQFromEmailBatch as the
                // fallback.
                if (GetSelectedDocumentIndex() == 1)
                {
               
                    string _formsCombos = await _emailBatchesRECDB.GetFormLocationForOrderEmailBatchesREC(ORDFormDocName, Environment.MachineName);
                    formLocation = _formsCombos;
                    if (formLocation == string.Empty)
                    {
                       

                        bool IsDocFormFound = false; 
                        new FormDocSets();
                        await _formDocSets.LoadData(false, PL_INV_SO_DocType.SalesOrder, true, false);
                        // As in GenerateInvoice, the first default SalesOrder entry in list order
                        // wins, global or not.
                        for (int docSetsCount = 0; docSetsCount <= _formDocSets.Count - 1; docSetsCount++)
                        {
                            if (!_formDocSets[docSetsCount].GlobalDoc)
                            {
                                if ((_formDocSets[docSetsCount].Type != PL_INV_SO_DocType.SalesOrder) ||
                                    !_formDocSets[docSetsCount].DocDefault)
                                {
                                    continue;
                                }
                                formLocation = _formDocSets[docSetsCount].Form;
                                IsDocFormFound = true;
                                break;
                            }
                            if (_formDocSets[docSetsCount].GlobalDoc &&
                                _formDocSets[docSetsCount].Type == PL_INV_SO_DocType.SalesOrder &&
                                _formDocSets[docSetsCount].DocDefault)
                            {
                                formLocation = _formDocSets[docSetsCount].Form;
                                IsDocFormFound = true;
                                break;
                            }
                        }

                        if (!IsDocFormFound)
                        {
                            formLocation = _formsSets.SOFromEmailBatch;
                        }
                       
                    }

                   
                }
                else
                {
                  
                    var _formsCombos = await _emailBatchesRECDB.GetFormLocationForQuoteEmailBatchesREC(ORDFormDocName, Environment.MachineName);
                    formLocation = _formsCombos;
                    if (formLocation == string.Empty)
                    {
                       

                        bool IsDocFormFound = false;
                      
                       
                        new FormDocSets();
                        await _formDocSets.LoadData(false, PL_INV_SO_DocType.SalesQuote, true, false);
                        // The first default SalesQuote entry in list order wins, global or not.
                        for (int docSetsCount = 0; docSetsCount <= _formDocSets.Count - 1; docSetsCount++)
                        {
                            if (!_formDocSets[docSetsCount].GlobalDoc)
                            {
                                if ((_formDocSets[docSetsCount].Type != PL_INV_SO_DocType.SalesQuote) ||
                                    !_formDocSets[docSetsCount].DocDefault)
                                {
                                    continue;
                                }
                                formLocation = _formDocSets[docSetsCount].Form;
                                IsDocFormFound = true;
                                break;
                            }
                            if (_formDocSets[docSetsCount].GlobalDoc &&
                                _formDocSets[docSetsCount].Type == PL_INV_SO_DocType.SalesQuote &&
                                _formDocSets[docSetsCount].DocDefault)
                            {
                                formLocation = _formDocSets[docSetsCount].Form;
                                IsDocFormFound = true;
                                break;
                            }
                        }

                        if (!IsDocFormFound)
                        {
                            formLocation = _formsSets.SQFromEmailBatch;
                        }
                       
                    }

                  
                }

                var order = new PageReport(new System.IO.FileInfo(formLocation));
                order.ResourceLocator = new CustomSubreportLocator();
                report = new PageDocument(order);
                report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString;

                var txtFooter = new ParameterValue();
                txtFooter.Value = SystemVariables.PL_ReportFooter;
                report.Parameters["ReportFooter"].Values.Add(txtFooter);

                var companyData = await _contractBillingDB.GetCompanyData();
                if (companyData == null)
                {
                    throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                }

                // Unlike the invoice form, order and quote forms receive the company name,
                // address, phones, fax, email, CK and VAT numbers as separate parameters.
                var invName = new ParameterValue();
                invName.Value = companyData.Name;
                report.Parameters["CoName"].Values.Add(invName);

                var invAdd1 = new ParameterValue();
                invAdd1.Value = companyData.Street1;
                report.Parameters["CoAddress1"].Values.Add(invAdd1);

                var invAdd2 = new ParameterValue();
                invAdd2.Value = companyData.Street2;
                report.Parameters["CoAddress2"].Values.Add(invAdd2);

                var invCity = new ParameterValue();
                invCity.Value = companyData.City;
                report.Parameters["CoCity"].Values.Add(invCity);

                var invProvince = new ParameterValue();
                invProvince.Value = companyData.Province;
                report.Parameters["CoProvince"].Values.Add(invProvince);

                var invPostal = new ParameterValue();
                invPostal.Value = companyData.Postal;
                report.Parameters["CoPostal"].Values.Add(invPostal);

                var invPhone1 = new ParameterValue();
                invPhone1.Value = companyData.Phone1;
                report.Parameters["CoPhone1"].Values.Add(invPhone1);

                var invPhone2 = new ParameterValue();
                invPhone2.Value = companyData.Phone2;
                report.Parameters["CoPhone2"].Values.Add(invPhone2);

                var invFax = new ParameterValue();
                invFax.Value = companyData.Fax;
                report.Parameters["CoFax"].Values.Add(invFax);

                var invEmail = new ParameterValue();
                invEmail.Value = companyData.Email;
                report.Parameters["CoEmail"].Values.Add(invEmail);

                var invPropNo = new ParameterValue();
                invPropNo.Value = companyData.CK;
                report.Parameters["CoCK"].Values.Add(invPropNo);

                var invCoVAT = new ParameterValue();
                invCoVAT.Value = companyData.VAT;
                report.Parameters["CoVAT"].Values.Add(invCoVAT);

                // Company options are read once here and used by both branches for the
                // IsCustStockCodes parameter.
                CoOptEntity _defaultCompanyOptions = new CoOptEntity();
                _defaultCompanyOptions = await _deliveryAdviceDB.GetCompanyInformation();

                // The customer VAT number comes from the contract-billing repository by customer
                // name.
                var customerData = await _contractBillingDB.GetCustomerData(customer);
                var custVAT = new ParameterValue();
                custVAT.Value = customerData.VAT;
                report.Parameters["CustVAT"].Values.Add(custVAT);
                if (GetSelectedDocumentIndex() == 1)
                {

                    // The order header supplies notes, totals, addresses and dates; a null header
                    // aborts the render.
                    var headerData = await _salesDB.GetOrderDocData(document);
                    if (headerData == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                    }

                    var pgDocNumber = new ParameterValue();
                    pgDocNumber.Value = document;
                    report.Parameters["DocNumber"].Values.Add(pgDocNumber);

                    var logoPath = new ParameterValue();
                    if (companyData.Logo == null)
                    {
                        logoPath.Value = string.Empty;
                    }
                    else
                    {
                        logoPath.Value = Convert.ToBase64String(companyData.Logo);
                    }
                    report.Parameters["logoPath"].Values.Add(logoPath);


                    var pgNote = new ParameterValue();
                    pgNote.Value = headerData.Notes;
                    report.Parameters["strNote"].Values.Add(pgNote);

                    var txtSub = new ParameterValue();
                    txtSub.Value = headerData.SubFormatted;
                    report.Parameters["strSubFormated"].Values.Add(txtSub);

                    var txtDisc = new ParameterValue();
                    // An empty discount text is replaced by a fixed literal so the discount field
                    // is not left blank.
                    if (headerData.DiscountFormatted == string.Empty)
                    {
                        txtDisc.Value = "R 0.00";
                    }
                    else
                    {
                        txtDisc.Value = headerData.DiscountFormatted;
                    }
                    report.Parameters["strDiscFormatted"].Values.Add(txtDisc);

                    var txtVAT = new ParameterValue();
                    txtVAT.Value = headerData.VATFormatted;
                    report.Parameters["strVATFormatted"].Values.Add(txtVAT);

                    var txtTot = new ParameterValue();
                    txtTot.Value = headerData.TotalFormatted;
                    report.Parameters["strTotFormatted"].Values.Add(txtTot);

                    var txtSales = new ParameterValue();
                    txtSales.Value = headerData.SalesName;
                    report.Parameters["SalesPerson"].Values.Add(txtSales);

                    // For numbers starting with "CR", the delivery method and delivery cost
                    // parameters are not set.
                    if (!document.StartsWith("CR"))
                    {
                        var txtDel = new ParameterValue();
                        txtDel.Value = headerData.DelMethodCode;
                        report.Parameters["strDelMethodCode"].Values.Add(txtDel);
                    }

                    var txtSoldTo = new ParameterValue();
                    txtSoldTo.Value = headerData.SoldTo;
                    report.Parameters["SoldTo"].Values.Add(txtSoldTo);


                    var txtShipTo = new ParameterValue();
                    txtShipTo.Value = headerData.ShipTo;
                    report.Parameters["ShipTo"].Values.Add(txtShipTo);

                    var txtDate = new ParameterValue();
                    // The order branch passes JournalDate and Required as they are, while the
                    // quote branch formats them as short dates.
                    txtDate.Value = headerData.JournalDate;
                    report.Parameters["Date"].Values.Add(txtDate);

                    var txtRef = new ParameterValue();
                    txtRef.Value = headerData.Reference;
                    report.Parameters["strRef"].Values.Add(txtRef);

                    var pdReq = new ParameterValue();
                    pdReq.Value = headerData.Required;
                    report.Parameters["Required"].Values.Add(pdReq);

                    var pdAcc = new ParameterValue();
                    pdAcc.Value = headerData.CustomerName;
                    report.Parameters["Account"].Values.Add(pdAcc);

                    var txtAddress = new ParameterValue();
                    txtAddress.Value = headerData.AdditionalInfo;
                    report.Parameters["strAddress"].Values.Add(txtAddress);

                    var txtTerm = new ParameterValue();
                    txtTerm.Value = headerData.Term;
                    report.Parameters["strTerm"].Values.Add(txtTerm);

                    if (!document.StartsWith("CR"))
                    {
                        var txtDelCost = new ParameterValue();
                        txtDelCost.Value = headerData.DeliveryCostFormatted;
                        report.Parameters["strDeliveryCostFormatted"].Values.Add(txtDelCost);
                    }

                    var custStock = new ParameterValue();
                    custStock.Value = _defaultCompanyOptions.IsCustStockCodes;
                    report.Parameters["IsCustStockCodes"].Values.Add(custStock);
                }
                else if (GetSelectedDocumentIndex() == 2)
                {
                    // The quote header is read with the same GetOrderDocData call as orders, and a
                    // null result aborts the render.
                    var orderDoc = await _salesDB.GetOrderDocData(document);
                    if (orderDoc == null)
                    {
                        throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                    }
                    var pgDocNumber = new ParameterValue();
                    pgDocNumber.Value = document;
                    report.Parameters["DocNumber"].Values.Add(pgDocNumber);

                    var logoPath = new ParameterValue();
                    if (companyData.Logo == null)
                    {
                        logoPath.Value = string.Empty;
                    }
                    else
                    {
                        logoPath.Value = Convert.ToBase64String(companyData.Logo);
                    }
                    report.Parameters["logoPath"].Values.Add(logoPath);
                    var _commonDB = new CommonAccessDB();
                    var LocationCriteria = new ParameterValue();
                    // The ID is wrapped in single quotes before being passed to
                    // GetLocationCriteria with the table and column names; the returned text
                    // becomes the SQLocationCriteria parameter.
                    string sDocID = "'" + document + "'";
                    string _locationcriteria = await _commonDB.GetLocationCriteria("tblOrderDocDT", "strOrdDocID", sDocID, "strLocation");
                    LocationCriteria.Value = _locationcriteria;
                    // Any apostrophe in the number becomes a space after the lookup; DocNumber was
                    // already set from the original, but this changed number is what names the PDF
                    // file.
                    document = document.Replace("'", " ");
                    report.Parameters["SQLocationCriteria"].Values.Add(LocationCriteria);

                    if (orderDoc == null)
                    {
                        throw new NoDataFoundException(SystemVariables.OrderInfoMissing);
                    }
                    var pgNote = new ParameterValue();
                    pgNote.Value = orderDoc.Notes;
                    report.Parameters["strNote"].Values.Add(pgNote);

                    var txtSub = new ParameterValue();
                    txtSub.Value = orderDoc.SubFormatted;
                    report.Parameters["strSubFormated"].Values.Add(txtSub);

                    var txtDisc = new ParameterValue();
                    if (orderDoc.DiscountFormatted == string.Empty)
                    {
                        txtDisc.Value = "R 0.00";
                    }
                    else
                    {
                        txtDisc.Value = orderDoc.DiscountFormatted;
                    }
                    report.Parameters["strDiscFormatted"].Values.Add(txtDisc);

                    var txtVAT = new ParameterValue();
                    txtVAT.Value = orderDoc.VATFormatted;
                    report.Parameters["strVATFormatted"].Values.Add(txtVAT);

                    var txtTot = new ParameterValue();
                    txtTot.Value = orderDoc.TotalFormatted;
                    report.Parameters["strTotFormatted"].Values.Add(txtTot);

                    var txtSales = new ParameterValue();
                    txtSales.Value = orderDoc.SalesName;
                    report.Parameters["SalesPerson"].Values.Add(txtSales);


                    var txtSoldTo = new ParameterValue();
                    txtSoldTo.Value = orderDoc.SoldTo;
                    report.Parameters["SoldTo"].Values.Add(txtSoldTo);


                    var txtShipTo = new ParameterValue();
                    txtShipTo.Value = orderDoc.ShipTo;
                    report.Parameters["ShipTo"].Values.Add(txtShipTo);

                    var txtDate = new ParameterValue();
                    // "d" gives the short date pattern of the current culture.
                    txtDate.Value = orderDoc.JournalDate.ToString("d");
                    report.Parameters["Date"].Values.Add(txtDate);

                    var txtRef = new ParameterValue();
                    txtRef.Value = orderDoc.Reference;
                    report.Parameters["strRef"].Values.Add(txtRef);

                    var pdReq = new ParameterValue();
                    pdReq.Value = orderDoc.Required.ToString("d");
                    report.Parameters["Required"].Values.Add(pdReq);

                    var pdAcc = new ParameterValue();
                    pdAcc.Value = orderDoc.CustomerName;
                    report.Parameters["Account"].Values.Add(pdAcc);

                    var txtAddress = new ParameterValue();
                    txtAddress.Value = orderDoc.AdditionalInfo;
                    report.Parameters["strAddress"].Values.Add(txtAddress);

                    var txtTerm = new ParameterValue();
                    txtTerm.Value = orderDoc.Term;
                    report.Parameters["strTerm"].Values.Add(txtTerm);

                    var txtDelCost = new ParameterValue();
                    txtDelCost.Value = orderDoc.DeliveryCostFormatted;
                    report.Parameters["strDeliveryCostFormatted"].Values.Add(txtDelCost);

                    var custStock = new ParameterValue();
                    custStock.Value = _defaultCompanyOptions.IsCustStockCodes;
                    report.Parameters["IsCustStockCodes"].Values.Add(custStock);
                }
                // Same naming rule as invoices: one file per document number in the internet-cache
                // folder.
                pathStatement = Environment.GetFolderPath
                                    (Environment.SpecialFolder.InternetCache) + "\\" + document + ".pdf";

                var viewer = new ActiveReportViewerViewModel();

                viewer.IsRedoVisible = false;
                var pdf = new PdfExport();

                pdf.Export(report, pathStatement);
                ExportReports.EncryptPDF(pathStatement, "");
                return pathStatement;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            return "";
        }

        private void uFillDataInvoice()
        {


        }

        private void uFillData()
        {


        }

        private void MakeThumbnail()
        {

        }

        /// <summary>
        /// Double-clicking a row flips its tick; with no current row nothing changes.
        /// </summary>
        private void EmailDocGridRowDoubleClick()
        {
            try
            {
                if (this.SelectedEmailDocument != null)
                {
                    SelectedEmailDocument.IsRowSelected = !SelectedEmailDocument.IsRowSelected;
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

    }


}
