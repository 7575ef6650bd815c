/*
 * Backs the collection letters screen: it loads customers with balances for an as-at date, lets
 * the user tick rows and choose a letter type, and builds one report per ticked customer.
 * RefreshForm fills CollectionLettersList from CollectionLettersDB, and the letter-type and
 * select-all setters act on that list. SendNow checks the selection and resolves the layout and
 * printer for the letter type. For each ticked row it then loads a fresh PageReport into the
 * shared report field, fills its parameters and sends it to preview, print, PDF, the customer's
 * delivery method, or email-else-print. sendCollectionLetterMail reads that same report field, so
 * it only works once SendNow has built the current customer's document. Errors from loading or
 * sending are shown through ErrorDialog and are not rethrown.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document;
using GrapeCity.ActiveReports.Export.Pdf.Section;
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.ReportViewer;
using NorreLio.Palladium.Common.Settings;
using System;
using ArgumentException = Palladium.Common.Helpers.ArgumentException;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.ControlPanel;
using System.Windows.Forms;

namespace Palladium.ViewModels.AccountsReceivable
{
    /// <summary>
    /// Holds the screen state as bindable properties whose setters raise change notifications. Two
    /// setters also act on the rows: SelectedLettersToSend reloads them and IsSelectAllChecked
    /// ticks or unticks them.
    /// </summary>
    public class CollectionLettersViewModel : BaseViewModel
    {
        #region Members

        /// <summary>
        /// Data Access Variables
        /// </summary>
        private CollectionLettersDB _collectionLettersDB;
        /// <summary>
        /// Rows bound to the grid; each row's IsRowSelected marks it for sending. RefreshForm
        /// replaces the whole collection instead of editing it in place.
        /// </summary>
        private ObservableCollection<DisplayCollectionLettersEntity> _collectionLettersList;

        private List<DisplayCollectionLettersEntity> customerDataList;
        private List<CompanyEntity> CompanyList;
        private List<string> _lettersToSend;
        private CoOptEntity coOptEntity;
        /// <summary>
        /// Document for the customer currently being generated. SendNow overwrites it once per
        /// ticked row, and sendCollectionLetterMail exports whatever it holds when that method
        /// runs.
        /// </summary>
        public PageDocument report;
        private List<CustTransEntity> custTransEntity;
        private FolderBrowserDialog folderBrowserDialog;
        /// <summary>
        /// Progress window created anew in each SendNow call and closed in that method's finally
        /// block.
        /// </summary>
        private ProgressDialog myStatusForm;
        private FormsEntity formsEntity;
        private string _period5;
        private string _period2;
        private string _period3;
        private string _period4;
        private string _customerLable;
        private string _custDeliveryMethod;
        private string _selectedLettersToSend;
        private DateTime _asAtDate;
        private DateTime _asAtDateMax;
        private DateTime _asAtDateMin;
        /// <summary>
        /// While this is true, RefreshForm returns without querying the database.
        /// </summary>
        private bool _isFormLoading;
        private bool _isSelectAllChecked;
        private bool _isPDFChecked;
        /// <summary>
        /// Print is the output choice already ticked when the screen opens.
        /// </summary>
        private bool _isPrintChecked = true;
        private bool _isPreviewCheked;
        private bool _isCustomerDeliveryCheked;
        private bool _isEmailPrintChecked;
        private CompanySetupDB _companySetupDB;
        #endregion

        #region Load Data
        public ObservableCollection<DisplayCollectionLettersEntity> CollectionLettersList
        {
            get { return _collectionLettersList; }
            set
            {
                _collectionLettersList = value;
                RaisePropertyChanged(() => CollectionLettersList);
            }
        }

        public List<DisplayCollectionLettersEntity> CustomerDataList
        {
            get { return customerDataList; }
            set
            {
                customerDataList = value;
                RaisePropertyChanged(() => CustomerDataList);
            }
        }
        public List<string> LettersToSend
        {
            get { return _lettersToSend; }
            set
            {
                _lettersToSend = value;
                RaisePropertyChanged(() => LettersToSend);
            }
        }
        #endregion

        #region Public Variables

        public string Period5
        {
            get { return _period5; }
            set
            {
                _period5 = value;
                RaisePropertyChanged(() => Period5);
            }
        }

        public string Period2
        {
            get { return _period2; }
            set
            {
                _period2 = value;
                RaisePropertyChanged(() => Period2);
            }
        }

        public string Period3
        {
            get { return _period3; }
            set
            {
                _period3 = value;
                RaisePropertyChanged(() => Period3);
            }
        }

        public string Period4
        {
            get { return _period4; }
            set
            {
                _period4 = value;
                RaisePropertyChanged(() => Period4);
            }
        }
        public string CustomerLable
        {
            get { return _customerLable; }
            set
            {
                _customerLable = value;
                RaisePropertyChanged(() => CustomerLable);
            }
        }

        public string CustDeliveryMethod
        {
            get { return _custDeliveryMethod; }
            set
            {
                _custDeliveryMethod = value;
                RaisePropertyChanged(() => CustDeliveryMethod);
            }
        }

        public string SelectedLettersToSend
        {
            get { return _selectedLettersToSend; }
            set
            {
                _selectedLettersToSend = value;
                // Reloads the rows for the current AsAtDate whenever the letter type changes.
                RefreshForm();
                RaisePropertyChanged(() => SelectedLettersToSend);
            }
        }

        /// <summary>
        /// Changing AsAtDate alone does not reload; the rows follow it only after RefreshCommand
        /// runs or the letter type changes.
        /// </summary>
        public DateTime AsAtDate
        {
            get { return _asAtDate; }
            set
            {
                _asAtDate = value;
                RaisePropertyChanged(() => AsAtDate);
            }
        }

        public DateTime AsAtDateMin
        {
            get { return _asAtDateMin; }
            set
            {
                _asAtDateMin = value;
                RaisePropertyChanged(() => AsAtDateMin);
            }
        }

        public DateTime AsAtDateMax
        {
            get { return _asAtDateMax; }
            set
            {
                _asAtDateMax = value;
                RaisePropertyChanged(() => AsAtDateMax);
            }
        }

        public bool IsSelectAllChecked
        {
            get { return _isSelectAllChecked; }
            set
            {
                // The field is set before SelectAllRows runs because that method reads
                // IsSelectAllChecked to decide whether to tick or untick.
                _isSelectAllChecked = value;
                SelectAllRows();
                RaisePropertyChanged(() => IsSelectAllChecked);
            }
        }

        public bool IsPDFChecked
        {
            get { return _isPDFChecked; }
            set
            {
                _isPDFChecked = value;
                RaisePropertyChanged(() => IsPDFChecked);
            }
        }
        public bool IsPrintChecked
        {
            get { return _isPrintChecked; }
            set
            {
                _isPrintChecked = value;
                RaisePropertyChanged(() => IsPrintChecked);
            }
        }

        public bool IsPreviewCheked
        {
            get { return _isPreviewCheked; }
            set
            {
                _isPreviewCheked = value;
                RaisePropertyChanged(() => IsPreviewCheked);
            }
        }

        public bool IsCustomerDeliveryCheked
        {
            get { return _isCustomerDeliveryCheked; }
            set
            {
                _isCustomerDeliveryCheked = value;
                RaisePropertyChanged(() => IsCustomerDeliveryCheked);
            }
        }

        public bool IsEmailPrintChecked
        {
            get { return _isEmailPrintChecked; }
            set
            {
                _isEmailPrintChecked = value;
                RaisePropertyChanged(() => IsEmailPrintChecked);
            }
        }

        ContractBillingDB _contractBillingDB;

        #endregion

        #region Events
        /// <summary>
        /// Raised once per ticked customer when preview is chosen, carrying a viewer already loaded
        /// with that letter; with no subscriber, preview shows nothing.
        /// </summary>
        public event DlgtOpenActiveReportView EventOpenActiveReportView;

        public delegate void DlgtOpenActiveReportView(ActiveReportViewerViewModel activeReportViewerViewModel);

        #endregion

        #region Commands

        public RelayCommand RefreshCommand
        { get; set; }

        public RelayCommand SendEmailCommand
        { get; set; }

        #endregion

        #region Constructor

        /// <summary>
        /// Sets up data access, labels, date bounds and commands, then loads the first list. If the
        /// customer name setting is Client, CustomerLable reads "Select Clients to Send to:".
        /// </summary>
        public CollectionLettersViewModel()
        {
            _contractBillingDB = new ContractBillingDB();
            _collectionLettersDB = new CollectionLettersDB();
            _companySetupDB = new CompanySetupDB();
            CustomerLable = "Select " + SystemVariables.PL_NameCustomer + "s to Send to:";
            CustDeliveryMethod = SystemVariables.PL_NameCustomer + " Delivery Method";
            // The date picker starts at the session date and is bounded by dteLYStarted and
            // dteCurrentYearEnds.
            AsAtDate = mSysVariables.dteSessionDate;
            AsAtDateMax = mSysVariables.dteCurrentYearEnds;
            AsAtDateMin = mSysVariables.dteLYStarted;
            RefreshCommand = new RelayCommand(RefreshButtonClick);
            SendEmailCommand = new RelayCommand(SendNow);
            // The order of these three entries matters: SendNow uses the position of the selection
            // (0 Reminder, 1 Demand, 2 Legal) to pick the Collection1-3 layout and printer.
            LettersToSend = new List<string>();
            LettersToSend.Add("Reminder");
            LettersToSend.Add("Demand");
            LettersToSend.Add("Legal");
            // Because _isFormLoading is still false here, this assignment already starts a
            // RefreshForm through the setter.
            SelectedLettersToSend = LettersToSend[0];
            _isFormLoading = false;
            RefreshForm();
        }

        #endregion

        #region RefreshForm

        /// <summary>
        /// Fetches rows for AsAtDate and swaps in a new observable collection, so the grid rebinds
        /// through the property's change notification. As async void it cannot be awaited. On
        /// failure the error goes to ErrorDialog and the previous list stays in place.
        /// </summary>
        public async void RefreshForm()
        {
            if (_isFormLoading)
            {
                return;
            }
            try
            {
                var result = await _collectionLettersDB.GetCollectionLettersList(AsAtDate);
                CollectionLettersList = new ObservableCollection<DisplayCollectionLettersEntity>(result);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        #endregion

        #region Select All

        /// <summary>
        /// Ticks or unticks every row to match IsSelectAllChecked, changing only rows whose state
        /// differs; with no list loaded it does nothing.
        /// </summary>
        public void SelectAllRows()
        {
            if (CollectionLettersList != null)
            {
                if (IsSelectAllChecked)
                {
                    foreach (var item in CollectionLettersList)
                    {
                        if (item.IsRowSelected == false)
                        {
                            item.IsRowSelected = true;
                        }
                    }
                }
                else
                {
                    foreach (var item in CollectionLettersList)
                    {
                        if (item.IsRowSelected == true)
                        {
                            item.IsRowSelected = false;
                        }
                    }
                }
            }
        }

        #endregion
        /// <summary>
        /// Generates the chosen letter for every ticked row, in this order: require a selection,
        /// ask for a PDF folder if needed, load form settings and resolve the layout, confirm when
        /// there is more than one letter, read company data once, then build and route one report
        /// per row. The first exception ends the run. Letters already produced stay produced and
        /// the remaining rows are skipped.
        /// </summary>
        public async void SendNow()
        {
            try
            {
                // Becomes true as soon as one ticked row is found; if it stays false, a message is
                // shown and the method returns.
                var isEmptySelect = false;
                foreach (var item in CollectionLettersList)
                {
                    if (item.IsRowSelected == true)
                    {
                        isEmptySelect = true;
                        break;
                    }
                }
                if (isEmptySelect == false)
                {
                    System.Windows.Forms.MessageBox.Show(string.Format(ExceptionMessage.CustomerSelectionValidtaion),
                        SystemVariables.ApplicationProductName,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Asterisk);
                    return;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            string folderPath = string.Empty;
            // Default location that is replaced below by the folder the user picks when PDF output
            // is on; only the PDF branch writes to folderPath.
            folderPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\";
            folderBrowserDialog = new FolderBrowserDialog();
            myStatusForm = new ProgressDialog();
            if (IsPDFChecked == true)
            {
                folderBrowserDialog.Description = @"Please select a location to store the PDF documents. " +
                    "Each " + SystemVariables.PL_NameCustomer + " will have a seperate PDF document created in this folder.";
                // Cancelling the folder picker or getting back an empty path ends the run before
                // anything is generated.
                if (folderBrowserDialog.ShowDialog() != DialogResult.OK)
                {
                    return;
                }
                folderPath = folderBrowserDialog.SelectedPath;
                if (string.IsNullOrEmpty(folderPath))
                {
                    return;
                }
            }
            myStatusForm.SetStaus("Generating Letters...");
            int generationCounter = 0;
            // Position of the chosen text in LettersToSend. Demand gives 1, which selects
            // Collection2 and PrinterCollection2 below.
            var selectedLettersToSendIndex = LettersToSend.IndexOf(SelectedLettersToSend);
            try
            {
                Email email = new Email();
                string formLocation = string.Empty;
                FormsSets formsSets = new FormsSets(false);
                // Form settings are loaded once per run and reused for every letter, for both
                // layout paths and printer names.
                await formsSets.LoadData();
                switch (selectedLettersToSendIndex)
                {
                    case 0:
                        // A blank custom path falls back to the default layout for that letter
                        // type. Any index outside 0 to 2 leaves formLocation empty.
                        formLocation = string.IsNullOrEmpty(formsSets.Collection1) ? formsSets.Collection1Default : formsSets.Collection1;
                        break;
                    case 1:
                        formLocation = string.IsNullOrEmpty(formsSets.Collection2) ? formsSets.Collection2Default : formsSets.Collection2;
                        break;
                    case 2:
                        formLocation = string.IsNullOrEmpty(formsSets.Collection3) ? formsSets.Collection3Default : formsSets.Collection3;
                        break;
                    default:
                        break;
                }
                // Counts ticked rows for the progress text and the confirmation prompt; null rows
                // are skipped here and in the main loop.
                var checkCount = 0;

                foreach (var item in CollectionLettersList)
                {
                    if (item != null)
                        if (item.IsRowSelected == true)
                            checkCount++;
                }
                myStatusForm.SetStaus("Generating Letters, Please Wait...");
                myStatusForm.Show();
                // Only batches of two or more ask for confirmation. Answering No returns, and the
                // finally block still closes the progress window.
                if (checkCount > 1)
                {
                    if (System.Windows.Forms.MessageBox.Show(string.Format(ExceptionMessage.LettersGeneration, checkCount),
                            SystemVariables.ApplicationProductName,
                            MessageBoxButtons.YesNo,
                            MessageBoxIcon.Question)
                            == DialogResult.No)
                        return;
                }
                // Company data is read once for the whole batch, and no letter is built without
                // it.
                var companyData = await _contractBillingDB.GetCompanyData();
                if (companyData == null) throw new NoDataFoundException(ExceptionMessage.CompanyInfoMissing);
                foreach (var item in CollectionLettersList)
                {
                    if (item != null && item.IsRowSelected == true)
                    {
                        generationCounter++;
                        // With five ticked rows the status reads "Generating Letter 1 of 5" and so
                        // on up to 5 of 5.
                        myStatusForm.SetStaus("Generating Letter " + generationCounter + " of " + checkCount + ". Please Wait...");
                        // A fresh report is loaded from the layout file for every customer.
                        // Parameter values are appended with Values.Add, so a new report keeps one
                        // customer's values from mixing with the last.
                        PageReport pg = new PageReport(new FileInfo(formLocation));
                        report = new PageDocument(pg);
                        // Points the layout's first data source at the current company connection,
                        // so the layout must define at least one data source.
                        report.PageReport.Report.DataSources[0].ConnectionProperties.ConnectString = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString;
                        GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue paramCus = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                        paramCus.Value = item.CustName;
                        // Each parameter is filled only if the layout defines it, so a layout may
                        // leave any of them out without error.
                        if (report.Parameters["SQCustomerName"] != null)
                        {
                            report.Parameters["SQCustomerName"].Values.Add(paramCus);
                        }
                        GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue footer = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                        footer.Value = SystemVariables.PL_ReportFooter;
                        if (report.Parameters["ReportFooter"] != null)
                        {
                            report.Parameters["ReportFooter"].Values.Add(footer);
                        }
                        GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue date = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                        // The as-at date is passed as text in the current culture's short date
                        // pattern.
                        date.Value = AsAtDate.ToString("d");
                        if (report.Parameters["AsAt"] != null)
                        {
                            report.Parameters["AsAt"].Values.Add(date);
                        }

                        // The customer record supplies the currency used for formatting. Further
                        // down it also supplies DelMethod and EmailStat.
                        var custEntity = await _contractBillingDB.GetCustomerData(item.CustName);
                        var currency = custEntity.Currency;
                        CurrencyFormat currencyFormat = new CurrencyFormat();
                        // Current is not part of the overdue total. For example, Period2 100 +
                        // Period3 50 + Period4 0 + Period5 25 gives 175, formatted in the
                        // customer's currency. TotalOwing uses item.TotalDue as it stands.
                        var totalOverDue = (item.Period2 + item.Period3 + item.Period4) + item.Period5;
                        GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue totalOverDueValue = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                        totalOverDueValue.Value = currencyFormat.FormatNumberToCurrency(totalOverDue, currency);
                        if (report.Parameters["TotalOverDue"] != null)
                        {
                            report.Parameters["TotalOverDue"].Values.Add(totalOverDueValue);
                        }
                        GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue totalDue = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                        totalDue.Value = currencyFormat.FormatNumberToCurrency(item.TotalDue, currency);
                        if (report.Parameters["TotalOwing"] != null)
                        {
                            report.Parameters["TotalOwing"].Values.Add(totalDue);
                        }
                        GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue current = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                        current.Value = currencyFormat.FormatNumberToCurrency(item.Current, currency) ; 
                        if (report.Parameters["TotalCurrent"] != null)
                        {
                            report.Parameters["TotalCurrent"].Values.Add(current);
                        }
                        GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue displayLogo = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                        displayLogo.Value = mSysVariables.PL_LogoARCollectionLetters;
                        if (report.Parameters["IsDisplayLogo"] != null)
                        {
                            report.Parameters["IsDisplayLogo"].Values.Add(displayLogo);
                        }
                        GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue logo = new GrapeCity.ActiveReports.Expressions.ExpressionObjectModel.ParameterValue();
                        // The company logo is passed as Base64 text, or as an empty string when
                        // the company has none.
                        if (companyData.Logo == null)
                        {
                            logo.Value = string.Empty;
                        }
                        else
                        {
                            logo.Value = Convert.ToBase64String(companyData.Logo);
                        }
                        if (report.Parameters["logoPath"] != null)
                        {
                            report.Parameters["logoPath"].Values.Add(logo);
                        }
                        // Applies the printer configured for this letter type when one is set. If
                        // the report rejects the name, the error becomes InvalidPrinterException,
                        // which ends the run through the outer catch.
                        switch (selectedLettersToSendIndex)
                        {
                            case 0:
                                if (!string.IsNullOrEmpty(formsSets.PrinterCollection1))
                                {
                                    try
                                    {
                                        report.Printer.PrinterName = formsSets.PrinterCollection1;
                                    }
                                    catch (Exception)
                                    {
                                        throw new InvalidPrinterException(formsSets.PrinterCollection1);

                                    }
                                }
                                break;
                            case 1:
                                if (!string.IsNullOrEmpty(formsSets.PrinterCollection2))
                                {
                                    try
                                    {
                                        report.Printer.PrinterName = formsSets.PrinterCollection2;
                                    }
                                    catch (Exception)
                                    {
                                        throw new InvalidPrinterException(formsSets.PrinterCollection2);

                                    }
                                }
                                break;
                            case 2:
                                if (!string.IsNullOrEmpty(formsSets.PrinterCollection3))
                                {
                                    try
                                    {
                                        report.Printer.PrinterName = formsSets.PrinterCollection3;
                                    }
                                    catch (Exception)
                                    {
                                        throw new InvalidPrinterException(formsSets.PrinterCollection3);

                                    }
                                }
                                break;
                            default:
                                break;
                        }
                        // Only the first ticked output option applies, checked in this order:
                        // preview, print, PDF, customer delivery method, then email-or-print.
                        if (IsPreviewCheked == true)
                        {
                            var activeReportViewerViewModel = new ActiveReportViewerViewModel();
                            activeReportViewerViewModel.GrapeCityReportViewer.LoadDocument(report);
                            activeReportViewerViewModel.ActiveReportViewerTitle = SystemVariables.PL_NameCustomer + "Collection Letter";
                            activeReportViewerViewModel.IsGrapeCityReportViewerVisible = true;
                            if (EventOpenActiveReportView != null)
                            {
                                EventOpenActiveReportView(activeReportViewerViewModel);
                            }
                        }
                        else if (IsPrintChecked == true)
                        {
                            GrapeCity.ActiveReports.PrintExtension.Print(report, false);
                        }
                        else if (IsPDFChecked == true)
                        {
                            try
                            {
                                // Files are named after the customer description; if that export
                                // throws, the letter is written again under the customer name.
                                var documentName = item.CustDesc + ".pdf";
                                ExportReports.ExportReportToPDFAtGivenPath(folderPath, documentName, report);
                            }
                            catch (Exception)
                            {
                                var documentName = item.CustName + ".pdf";
                                ExportReports.ExportReportToPDFAtGivenPath(folderPath, documentName, report);
                            }
                        }
                        else if (IsCustomerDeliveryCheked == true)
                        {
                            // Delivery codes: 1 emails, 0 prints, 2 prints and then emails. Any
                            // other value ends the run with the ArgumentException from
                            // Palladium.Common.Helpers.
                            var delMthd = custEntity.DelMethod;
                            if (delMthd == 1)
                            {
                                // Not awaited, so the loop does not wait for the mail to finish.
                                // Errors inside the mail method show in its own ErrorDialog and do
                                // not end the run.
                                sendCollectionLetterMail(item.CustName, formsSets);
                            }
                            else if (delMthd == 0)
                            {
                                GrapeCity.ActiveReports.PrintExtension.Print(report, false);
                            }
                            else if (delMthd == 2)
                            {
                                GrapeCity.ActiveReports.PrintExtension.Print(report, false);
                                sendCollectionLetterMail(item.CustName, formsSets);
                            }
                            else
                            {
                                throw new ArgumentException($"Delivery Method { delMthd } is invalid.");
                            }
                        }
                        else if (IsEmailPrintChecked == true)
                        {
                            // Customers whose EmailStat is empty get a printed letter instead.
                            var customerEmailaddress = custEntity.EmailStat;
                            if (string.IsNullOrEmpty(customerEmailaddress))
                            {
                                GrapeCity.ActiveReports.PrintExtension.Print(report, false);
                            }
                            else
                            {
                                // The PDF is written to one fixed file name in the internet cache
                                // folder, overwritten for each emailed letter, and that path is
                                // handed to SendMail.
                                var localPath = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + @"\Letter.pdf";
                                PdfExport pdfExport = new PdfExport
                                {
                                };
                                pdfExport.Export(report, localPath);
                                email.SendMail(customerEmailaddress, "Overdue Account from: " + mSysVariables.PL_CurrentCompanyName, formsSets.ReceivablesEmailCL, localPath, null, null);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Hides the progress window before showing the error dialog. The finally block
                // then closes it whether the run ended normally, early or by error.
                myStatusForm.Hide();
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                myStatusForm.Close();
            }
        }

        /// <summary>
        /// Emails the letter currently held in the report field to the named customer, or prints it
        /// when the customer has no EmailStat address. It reloads the customer record itself
        /// instead of taking it from the caller. As async void, its errors are shown here and never
        /// reach SendNow.
        /// </summary>
        public async void sendCollectionLetterMail(string customerName, FormsSets formsSets)
        {
            try
            {
                Email email = new Email();
                var custEntity = await _contractBillingDB.GetCustomerData(customerName);
                var customerEmailaddress = custEntity.EmailStat;
                if (string.IsNullOrEmpty(customerEmailaddress))
                {
                    GrapeCity.ActiveReports.PrintExtension.Print(report, false);
                    return;
                }
                var localPath = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + @"\Letter.pdf";
                PdfExport pdfExport = new PdfExport
                {
                };
                pdfExport.Export(report, localPath);
                email.SendMail(customerEmailaddress, "Overdue Account from: " + mSysVariables.PL_CurrentCompanyName, formsSets.ReceivablesEmailCL, localPath, null, null);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Bound to RefreshCommand; reloads the rows for the current AsAtDate.
        /// </summary>
        public void RefreshButtonClick()
        {
            RefreshForm();
        }

    }
}
