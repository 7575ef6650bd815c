/*
 * View model for a screen that sends customer pricelists to the customers ticked in a grid. On
 * construction it loads the pricelist names, with an "ALL" entry first. Changing the selected
 * pricelist reloads both its date ranges and the customer grid, and the inactive, search and
 * zero-price filters re-query the grid through RefreshForm. SendNowClick checks that a date range
 * and at least one customer are chosen and asks for a folder when PDF output is on. For each
 * ticked customer it then fills the shared report field with rows and company details and
 * previews, prints, saves, emails or follows the customer's delivery method.
 * SendCustomerPriceListMail reads that same report field, so it is only meaningful after the loop
 * has filled it.
 */
using GalaSoft.MvvmLight.Command;
using GrapeCity.ActiveReports.Export.Pdf.Section;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Reports;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.ReportViewer;
using NorreLio.Palladium.Common.Settings;
using System;
using ArgumentException = Palladium.Common.Helpers.ArgumentException;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;


namespace Palladium.ViewModels.AccountsReceivable
{
    public class CustomerPricelistSendViewModel : BaseViewModel
    {
        #region Properties

        private string _customerSendPricelistTitle;
        private ObservableCollection<string> _pricelists;
        private string _selectedPrice;
        private bool _isSelectAll;
        private bool _isCheckedInactive;
        private string _searchText;
        private ObservableCollection<CustomerEntity> _customerPricelistEntities;
        private ObservableCollection<string> _pricelistsByDate;
        private string _selectedPricelistsByDate;
        private bool _isCheckedPDF;
        private bool _isCheckedPrint;
        private bool _isCheckedPreview;
        private bool _isCheckedDeliveryMethod;
        private bool _isCheckedEmail;
        private CustomerPricelistSendDB _customerPricelistSendDB;
        private System.Windows.Forms.FolderBrowserDialog folderBrowserDialog;
        private ProgressDialog myStatusForm;
        private bool _isCheckedIncludeZeroPrices;
        private ContractBillingDB _contractBillingDB;
        /// <summary>
        /// Rebuilt for each customer inside SendNowClick's loop and read afterwards by
        /// SendCustomerPriceListMail, which has no report parameter of its own.
        /// </summary>
        public arCustPricelistSend report;
        /// <summary>
        /// Incremented on each BindPriceListByDate call so that an older, slower query can tell
        /// that a newer one has started and discard its result.
        /// </summary>
        private int _pricelistsByDateVersion;

        public string CustomerSendPricelistTitle
        {
            get { return _customerSendPricelistTitle; }
            set { _customerSendPricelistTitle = value; RaisePropertyChanged(() => CustomerSendPricelistTitle); }
        }

        public ObservableCollection<string> Pricelists
        {
            get { return _pricelists; }
            set { _pricelists = value; RaisePropertyChanged(() => Pricelists); }
        }

        /// <summary>
        /// Setting this starts two independent async reloads, one for the date ranges and one for
        /// the customer grid, and neither waits for the other.
        /// </summary>
        public string SelectedPrice
        {
            get { return _selectedPrice; }
            set
            {
                _selectedPrice = value;
                RaisePropertyChanged(() => SelectedPrice);
                BindPriceListByDate();
                RefreshForm();
            }
        }

        /// <summary>
        /// Applies the tick only to rows already in the grid. Rows rebuilt later by RefreshForm
        /// start unticked and this flag is not re-applied to them.
        /// </summary>
        public bool IsSelectAll
        {
            get { return _isSelectAll; }
            set
            {
                _isSelectAll = value;
                RaisePropertyChanged(() => IsSelectAll);
                foreach (var customer in CustomerPricelistEntities)
                {
                    customer.IsRowSelected = value;
                }
            }
        }

        /// <summary>
        /// Each filter setter re-queries the grid, which also clears any ticks the user had set.
        /// </summary>
        public bool IsCheckedInactive
        {
            get { return _isCheckedInactive; }
            set
            {
                _isCheckedInactive = value;
                RaisePropertyChanged(() => IsCheckedInactive);
                RefreshForm();
            }
        }

        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
                RefreshForm();
            }
        }

        public ObservableCollection<CustomerEntity> CustomerPricelistEntities
        {
            get { return _customerPricelistEntities; }
            set { _customerPricelistEntities = value; RaisePropertyChanged(() => CustomerPricelistEntities); }
        }

        public ObservableCollection<string> PricelistsByDate
        {
            get { return _pricelistsByDate; }
            set { _pricelistsByDate = value; RaisePropertyChanged(() => PricelistsByDate); }
        }

        public string SelectedPricelistsByDate
        {
            get { return _selectedPricelistsByDate; }
            set { _selectedPricelistsByDate = value; RaisePropertyChanged(() => SelectedPricelistsByDate); }
        }

        public bool IsCheckedPDF
        {
            get { return _isCheckedPDF; }
            set { _isCheckedPDF = value; RaisePropertyChanged(() => IsCheckedPDF); }
        }

        public bool IsCheckedPrint
        {
            get { return _isCheckedPrint; }
            set { _isCheckedPrint = value; RaisePropertyChanged(() => IsCheckedPrint); }
        }

        public bool IsCheckedPreview
        {
            get { return _isCheckedPreview; }
            set { _isCheckedPreview = value; RaisePropertyChanged(() => IsCheckedPreview); }
        }

        public bool IsCheckedDeliveryMethod
        {
            get { return _isCheckedDeliveryMethod; }
            set { _isCheckedDeliveryMethod = value; RaisePropertyChanged(() => IsCheckedDeliveryMethod); }
        }

        public bool IsCheckedEmail
        {
            get { return _isCheckedEmail; }
            set { _isCheckedEmail = value; RaisePropertyChanged(() => IsCheckedEmail); }
        }

        public bool IsCheckedIncludeZeroPrices
        {
            get { return _isCheckedIncludeZeroPrices; }
            set { _isCheckedIncludeZeroPrices = value; RaisePropertyChanged(() => IsCheckedIncludeZeroPrices); RefreshForm(); }
        }

        #endregion Properties

        #region Events

        /// <summary>
        /// Preview output is handed to subscribers of this event, because the view model builds the
        /// viewer but does not display it.
        /// </summary>
        public delegate void DlgtOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel);
        public event DlgtOpenActiveReportView EventOpenActiveReportView;

        #endregion

        #region ICommands

        public RelayCommand SendNowClickCommand { get; set; }

        #endregion

        #region Constructor

        /// <summary>
        /// Print is the default output. The collections are created before the load because the
        /// load adds to them. The load is async void, so the constructor returns before the
        /// pricelists arrive.
        /// </summary>
        public CustomerPricelistSendViewModel()
        {
            _contractBillingDB = new ContractBillingDB();
            IsCheckedPrint = true;
            _customerPricelistSendDB = new CustomerPricelistSendDB();
            Pricelists = new ObservableCollection<string>();
            PricelistsByDate = new ObservableCollection<string>();
            CustomerPricelistEntities = new ObservableCollection<CustomerEntity>();
            SendNowClickCommand = new RelayCommand(SendNowClick);
            CustomerPricelistSendLoad();
        }

        #endregion Constructor

        #region Methods

        //Filling all the pricelists and bind the data to the UI
        private async void CustomerPricelistSendLoad()
        {
            try
            {
                CustomerSendPricelistTitle = "Send " + SystemVariables.PL_NameCustomer + " Pricelists";

                // Added before the fetched names so it is always the first entry.
                Pricelists.Add("ALL");

                IEnumerable<string> pricelist = await _customerPricelistSendDB.GetPricelists();
                if (pricelist != null)
                {
                    foreach (var ctm in pricelist)
                    {
                        Pricelists.Add(ctm);
                    }
                }
                // Going through the property setter is what triggers the first date-range and
                // customer loads.
                SelectedPrice = "All";
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        //Refreshing the customer grid after user chages in selection
        private async void RefreshForm()
        {
            try
            {
                // Any exception from the query is caught below and shown, and the grid is then
                // left as it was before the call.
                var customerList = new ObservableCollection<CustomerEntity>(await _customerPricelistSendDB.SearchCustomerForPricelistsSend(IsCheckedInactive, SearchText, SelectedPrice));
                CustomerPricelistEntities.Clear();

                if (customerList != null && customerList.Count > 0)
                {
                    foreach (CustomerEntity ctlist in customerList)
                    {
                        // Copies only the four fields the grid and the send loop use, with every
                        // row unticked, so a refresh always resets the selection.
                        CustomerPricelistEntities.Add(new CustomerEntity
                        {
                            IsRowSelected = false,
                            CustomerName = ctlist.CustomerName,
                            Description = ctlist.Description,
                            Pricelist = ctlist.Pricelist
                        });
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }

        }

        //Binding the Pricelist List based upon the dates
        private async void BindPriceListByDate()
        {
            try
            {
                // Example: pick pricelist A (version 1), then B (version 2) before A's query
                // returns. A's continuation sees 1 ≠ 2 and stops, so its dates are never mixed
                // into B's list.
                int version = ++_pricelistsByDateVersion;
                // Cleared before the await, so the send button finds no date selected while the
                // new query is running.
                PricelistsByDate.Clear();
                SelectedPricelistsByDate = null;

                ObservableCollection<PriceListsByDateEntity> dateReport = new ObservableCollection<PriceListsByDateEntity>(await _customerPricelistSendDB.GetPricelistsByDate(SelectedPrice));
                if (version != _pricelistsByDateVersion)
                {
                    return;
                }
                if (dateReport != null && dateReport.Count > 0)
                {
                    foreach (PriceListsByDateEntity pl in dateReport)
                    {
                        // Each entry is three space-separated tokens: start date, "-", finish
                        // date, formatted with the current culture's month names. SendNowClick
                        // splits on this exact layout, so the two formats must stay in step.
                        PricelistsByDate.Add(pl.StartDate?.ToString("dd-MMM-yy") + " - " + pl.FinishDate?.ToString("dd-MMM-yy"));
                    }
                    // The first range is chosen by default. With no ranges the selection stays
                    // null and sending is refused.
                    SelectedPricelistsByDate = PricelistsByDate[0];
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        //Get the pricelist by passing the id and date
        private async void SendNowClick()
        {
            // The date range is needed to look up the pricelist id for each customer, so nothing
            // is generated without one.
            if (string.IsNullOrEmpty(SelectedPricelistsByDate))
            {
                System.Windows.Forms.MessageBox.Show(SystemVariables.PricelistDateSelectMessage);
                return;
            }

            try
            {
                bool isCheckedCustomer = false;

                if (CustomerPricelistEntities != null && CustomerPricelistEntities.Count > 0)
                {
                    foreach (CustomerEntity customer in CustomerPricelistEntities)
                    {
                        if (customer.IsRowSelected)
                        {
                            isCheckedCustomer = true;
                            break;
                        }
                    }
                }

                if (!isCheckedCustomer)
                {
                    // Throwing here routes the message through the same error dialog as other
                    // failures. The return in the catch then stops the send.
                    throw new InvalidUserOperationException(ExceptionMessage.NoCustomerChecked);
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
                return;
            }

            // Replaced by the chosen folder when PDF output is on. PDF files are only written in
            // that case.
            string folderPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\";
            folderBrowserDialog = new System.Windows.Forms.FolderBrowserDialog();

            if (IsCheckedPDF)
            {
                folderBrowserDialog.Description = "Please select a location to store the PDF documents. Each " + SystemVariables.PL_NameCustomer + " will have a seperate PDF document created in this folder.";
                if (folderBrowserDialog.ShowDialog() != System.Windows.Forms.DialogResult.OK)
                {
                    return;
                }

                folderPath = folderBrowserDialog.SelectedPath;
                if (string.IsNullOrEmpty(folderPath))
                {
                    return;
                }
            }

            // Created outside the try so the finally below can always close it, including after
            // the early return on the confirmation prompt.
            myStatusForm = new ProgressDialog();
            myStatusForm.SetStaus("Generating Pricelists...");

            int generationCounter = 0;

            try
            {
                Email email = new Email();
                FormsSets clsFormSets = new FormsSets(false, "");
                // Counted up front so progress messages can read "n of checkedCount" and so the
                // prompt below can show the total.
                int checkedCount = 0;

                if (CustomerPricelistEntities != null && CustomerPricelistEntities.Count > 0)
                {
                    foreach (CustomerEntity customer in CustomerPricelistEntities)
                    {
                        if (customer.IsRowSelected)
                        {
                            checkedCount = checkedCount + 1;
                        }
                    }
                }

                myStatusForm.SetStaus("Generating Pricelists, Please Wait...");
                myStatusForm.Show();

                CompanyEntity companydata = await _contractBillingDB.GetCompanyData();
                // Asks for confirmation only when more than one customer is ticked. Answering No
                // returns, and the finally still closes the progress dialog.
                if (checkedCount > 1 && System.Windows.Forms.MessageBox.Show(string.Format(ExceptionMessage.PriceListsGeneration, checkedCount), SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == DialogResult.No)
                {
                    return;
                }

                // The Where already filters on IsRowSelected, so the inner check only repeats that
                // test and adds a null guard.
                foreach (CustomerEntity customerForList in CustomerPricelistEntities.Where(x => x.IsRowSelected))
                {
                    if (customerForList != null && customerForList.IsRowSelected)
                    {
                        generationCounter = generationCounter + 1;
                        myStatusForm.SetStaus("Generating Pricelist " + generationCounter + " of " + checkedCount + ". Please Wait...");
                        report = new arCustPricelistSend();
                        dsCustPricelist reportSet = new dsCustPricelist();

                        // Splitting into at most three parts gives start date, "-", finish date,
                        // so sd[0] and sd[2] hold the two dates.
                        string[] sd = SelectedPricelistsByDate.Split(new char[] { ' ' }, 3);

                        // A new CultureInfo is writable, so raising TwoDigitYearMax changes only
                        // this copy and not the thread's culture. With 2099 as the maximum,
                        // two-digit years map into 2000–2099, so "99" parses as 2099 rather than
                        // 1999.
                        CultureInfo us = new CultureInfo(CultureInfo.CurrentCulture.LCID);
                        us.Calendar.TwoDigitYearMax = 2099;

                        // A null start or finish date leaves an empty token that ParseExact
                        // rejects. The exception ends the whole loop through the outer catch.
                        string selectedPricelistsByDateFromString = DateTime.ParseExact(sd[0], "dd-MMM-yy", us).ToString("d");
                        string selectedPricelistsByDateToString = DateTime.ParseExact(sd[2], "dd-MMM-yy", us).ToString("d");

                        // The dates are passed as short-date strings in the current culture, not
                        // as DateTime values.
                        string customerPricelistId = await _customerPricelistSendDB.GetPriceBasedID(customerForList.Pricelist, selectedPricelistsByDateFromString, selectedPricelistsByDateToString);

                        List<InvEntity> pricelistReportData = new List<InvEntity>();
                        pricelistReportData = new List<InvEntity>(await _customerPricelistSendDB.GetPriceListReportData(customerForList.CustomerName, customerForList.Pricelist, customerPricelistId, IsCheckedIncludeZeroPrices));
                        foreach (InvEntity i in pricelistReportData)
                        {
                            // Columns are filled by position 0–7, so this order has to match the
                            // column order of tblCustPricelist.
                            DataRow drNewRow = ((DataTable)reportSet.tblCustPricelist).NewRow();
                            drNewRow[0] = i.PartNumber;
                            drNewRow[1] = i.Description;
                            drNewRow[2] = i.Category;
                            drNewRow[3] = i.Selling;
                            drNewRow[4] = i.SellUnit;
                            drNewRow[5] = i.Discount;
                            drNewRow[6] = i.SellStockUnit;
                            drNewRow[7] = i.PriceStockUnit;
                            ((DataTable)reportSet.tblCustPricelist).Rows.Add(drNewRow);
                        }

                        // A customer with no rows throws, which ends the loop. Later ticked
                        // customers are not processed, though earlier ones have already been
                        // output.
                        if (reportSet.Tables["tblCustPricelist"].Rows.Count == 0)
                        {
                            throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                        }

                        // preserveChanges true keeps the report dataset's existing values on
                        // conflict, and MissingSchemaAction.Ignore drops any columns the report
                        // dataset does not define.
                        report.DsCustPricelist1.Merge(reportSet, true, MissingSchemaAction.Ignore);
                        report.CoName.Value = mSysVariables.PL_CurrentCompanyName;
                        report.CoAddress1.Value = companydata.Street1;
                        report.CoAddress2.Value = companydata.Street2;
                        report.CoCity.Value = companydata.City;
                        report.CoProvince.Value = companydata.Province;
                        report.CoPostal.Value = companydata.Postal;
                        report.CoPhone1.Value = companydata.Phone1;
                        report.CoPhone2.Value = companydata.Phone2;
                        report.CoFax.Value = companydata.Fax;
                        report.CoEmail.Value = companydata.Email;
                        report.CoCK.Value = companydata.CK;
                        report.CoVAT.Value = companydata.VAT;
                        report.CustomerName.Value = customerForList.CustomerName;
                        report.Pricelist.Value = customerForList.Pricelist;
                        report.ReportFooter.Value = SystemVariables.PL_ReportFooter;

                        CustomerEntity customerdata;
                        // Fetched for every customer but read only by the delivery-method branch,
                        // which needs DelMethod.
                        customerdata = await _contractBillingDB.GetCustomerData(customerForList.CustomerName);

                        // Output options are tested in priority order, and only one branch runs
                        // per customer. Preview beats print, and print beats PDF, delivery method
                        // and email. Because print starts out checked, the later branches run only
                        // once print is cleared.
                        if (IsCheckedPreview)
                        {
                            // Each customer gets its own viewer and raised event, so previewing
                            // several customers opens several viewers.
                            ActiveReportViewerViewModel activeReportViewer = new ActiveReportViewerViewModel();
                            activeReportViewer.GrapeCityReportViewer.LoadDocument(report);
                            activeReportViewer.ActiveReportViewerTitle = SystemVariables.PL_NameCustomer + " Pricelist";
                            activeReportViewer.IsGrapeCityReportViewerVisible = true;
                            if (EventOpenActiveReportView != null)
                            {
                                EventOpenActiveReportView(activeReportViewer);
                            }
                        }
                        else if (IsCheckedPrint)
                        {
                            report.Run(false);
                            GrapeCity.ActiveReports.PrintExtension.Print(report.Document, false, false);
                        }
                        else
                        {
                            if (IsCheckedPDF)
                            {
                                try
                                {
                                    // The file is named after the Description first. If running or
                                    // exporting fails for any reason, the report is run again and
                                    // saved under CustomerName instead.
                                    string fileName = customerForList.Description;
                                    report.Run(false);
                                    ExportReports.ExportReportToPDFAtGivenPath(folderPath, fileName, report.Document);
                                }
                                catch (Exception)
                                {
                                    string fileName = customerForList.CustomerName;
                                    report.Run(false);
                                    ExportReports.ExportReportToPDFAtGivenPath(folderPath, fileName, report.Document);
                                }
                            }
                            else if (_isCheckedDeliveryMethod)
                            {
                                // Delivery codes handled: 0 prints, 1 emails, 2 prints and then
                                // emails. Any other value throws and ends the loop for the
                                // remaining customers.
                                int customerDelMethod = customerdata.DelMethod;

                                if (customerDelMethod == 1)
                                {
                                    await SendCustomerPriceListMail(customerForList.CustomerName, clsFormSets);
                                }
                                else
                                {
                                    if (customerDelMethod == 0)
                                    {
                                        report.Run(false);
                                        GrapeCity.ActiveReports.PrintExtension.Print(report.Document, false, false);
                                    }
                                    else
                                    {
                                        if (customerDelMethod == 2)
                                        {
                                            report.Run(false);
                                            GrapeCity.ActiveReports.PrintExtension.Print(report.Document, false, false);
                                            // With code 2 the report is run once here for printing
                                            // and again inside SendCustomerPriceListMail for the
                                            // PDF attachment.
                                            await SendCustomerPriceListMail(customerForList.CustomerName, clsFormSets);
                                        }
                                        else
                                        {
                                            throw new ArgumentException("Delivery Method " + customerDelMethod + " is invalid.");
                                        }
                                    }
                                }
                            }
                            else if (IsCheckedEmail)
                            {
                                await SendCustomerPriceListMail(customerForList.CustomerName, clsFormSets);
                            }
                        }
                    }
                }
            }
            catch (Exception exception)
            {
                // Hidden before the error dialog opens so the two do not stack. The finally then
                // closes it.
                myStatusForm.Hide();
                ErrorDialog.ShowDialog(exception);
            }
            finally
            {
                myStatusForm.Close();
            }
        }

        //Email Pricelist if there is a Email Pricelist
        public async Task SendCustomerPriceListMail(string customerName, FormsSets formsSets)
        {
            Email email = new Email();
            // Looked up again by name even though the caller may already hold this customer's
            // data.
            CustomerEntity custdata = await _contractBillingDB.GetCustomerData(customerName);
            string to = string.Empty;
            to = custdata.EmailStat;

            if (string.IsNullOrEmpty(to))
            {
                report.Run(false);
                GrapeCity.ActiveReports.PrintExtension.Print(report.Document, false, false);
            }
            else
            {
                // Every call writes the same fixed file name in the internet cache, so each
                // customer's attachment overwrites the previous one before it is sent.
                string fileToSave = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\\Pricelist.pdf";
                PdfExport pdf = new PdfExport();
                report.Run(false);
                pdf.Export(report.Document, fileToSave);
                // The subject carries the current company name, and the body comes from the
                // receivables pricelist text in formsSets.
                email.SendMail(to, "Pricelist from: " + mSysVariables.PL_CurrentCompanyName, formsSets.ReceivablesEmailPL, fileToSave);
            }
        }

        #endregion


    }
}
