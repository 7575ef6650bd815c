/*
 * Lists sales orders, invoices, quotes or freehand quotes filtered by document type, status, date
 * range and customer name, and lets the user tick rows to print them as a batch or remove them
 * from the batch. Setting SelectedStatus or SelectedDocument, and the refresh, customer lookup and
 * clear-customer actions, all lead to RefreshForm, which queries PirntBatchesRECDB and rebuilds
 * the grid collection. Two flags gate that path: _isFormLoad stops refreshes while the constructor
 * sets defaults, and _isSuspendRefresh stops them while printing runs. Printing builds one sales
 * or freehand quote view model per ticked row and can follow up with a batch list report built
 * from the same ticked rows.
 */
using System;
using System.Linq;
using System.Data;
using System.Collections.ObjectModel;
using System.Windows.Forms;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using NorreLio.Palladium.Common.Settings;
using Palladium.Entities;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Reports;
using GrapeCity.ActiveReports;

namespace Palladium.ViewModels.AccountsReceivable
{
    public class PirntBatchesRECViewModel : BaseViewModel
    {
        #region private variables
        /// <summary>
        /// While true, RefreshForm returns at once; it is set only inside PrintBatchesLoad so that
        /// assigning the default status does not start a query.
        /// </summary>
        private bool _isFormLoad;
        /// <summary>
        /// While true, RefreshForm returns at once; PrintSelectedClick holds it for its whole run
        /// because RefreshForm clears the grid that the print loops enumerate.
        /// </summary>
        private bool _isSuspendRefresh;
        private DateTime _startDate;
        private DateTime _endDate;
        private DateTime _startDateMax;
        private DateTime _endDateMax;
        private ObservableCollection<string> _statusList;
        private string _selectedStatus;
        private ObservableCollection<string> _documentList;
        private string _selectedDocument;
        /// <summary>
        /// Starts as an empty string rather than null, so the first query receives a non-null
        /// customer filter.
        /// </summary>
        private string _customerNameText = String.Empty;
        private ObservableCollection<InvoiceOrderDetailsEntity> _printDocumentGridEntities;
        private InvoiceOrderDetailsEntity _selectedPrintDocument;
        /// <summary>
        /// The single data access instance; every grid query and the remove call go through it.
        /// </summary>
        private PirntBatchesRECDB _pirntBatchesRECDB;
        private bool _isClearCustLookupEnable;
        private bool _isSelectAll;
        #endregion


        #region Public Variables
        /// <summary>
        /// Changing the dates does not refresh the grid; they are read only when some other action
        /// calls RefreshForm.
        /// </summary>
        public DateTime StartDate
        {
            get { return _startDate; }
            set
            {
                _startDate = value;
                RaisePropertyChanged(() => StartDate);
            }
        }

        public DateTime EndDate
        {
            get { return _endDate; }
            set
            {
                _endDate = value;
                RaisePropertyChanged(() => EndDate);
            }
        }

        /// <summary>
        /// Upper limit for the start date picker; PrintBatchesLoad sets it to the current year end.
        /// </summary>
        public DateTime StartDateMax
        {
            get { return _startDateMax; }
            set
            {
                _startDateMax = value;
                RaisePropertyChanged(() => StartDateMax);
            }
        }

        public DateTime EndDateMax
        {
            get { return _endDateMax; }
            set
            {
                _endDateMax = value;
                RaisePropertyChanged(() => EndDateMax);
            }
        }

        public ObservableCollection<string> StatusList
        {
            get { return _statusList; }
            set
            {
                _statusList = value;
                RaisePropertyChanged(() => StatusList);
            }
        }

        /// <summary>
        /// Every assignment reruns RefreshForm, even if the value is unchanged; during
        /// PrintBatchesLoad the _isFormLoad flag suppresses that query.
        /// </summary>
        public string SelectedStatus
        {
            get { return _selectedStatus; }
            set
            {
                _selectedStatus = value;
                RaisePropertyChanged(() => SelectedStatus);
                RefreshForm();
            }
        }

        public ObservableCollection<string> DocumentList
        {
            get { return _documentList; }
            set
            {
                _documentList = value;
                RaisePropertyChanged(() => DocumentList);
            }
        }

        /// <summary>
        /// Every assignment reruns RefreshForm; PrintBatchesLoad assigns this after clearing
        /// _isFormLoad, so this assignment performs the first grid load.
        /// </summary>
        public string SelectedDocument
        {
            get { return _selectedDocument; }
            set
            {
                _selectedDocument = value;
                RaisePropertyChanged(() => SelectedDocument);
                RefreshForm();
            }
        }

        /// <summary>
        /// Setting the name does not refresh the grid; the customer picker and clear-customer paths
        /// call RefreshForm themselves.
        /// </summary>
        public string CustomerNameText
        {
            get { return _customerNameText; }
            set
            {
                _customerNameText = value;

                // The clear button is enabled exactly when there is a non-empty name to clear.
                if (!String.IsNullOrEmpty(_customerNameText) && _customerNameText.Length > 0)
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
        
        /// <summary>
        /// Grid source; the code here mutates the one instance created in the constructor instead
        /// of replacing it.
        /// </summary>
        public ObservableCollection<InvoiceOrderDetailsEntity> PrintDocumentGridEntities
        {
            get { return _printDocumentGridEntities; }
            set
            {
                _printDocumentGridEntities = value;
                RaisePropertyChanged(() => PrintDocumentGridEntities);
            }
        }

        /// <summary>
        /// The row under the cursor, used only by the double-click toggle and independent of a
        /// row's tick state.
        /// </summary>
        public InvoiceOrderDetailsEntity SelectedPrintDocument
        {
            get { return _selectedPrintDocument; }
            set
            {
                _selectedPrintDocument = value;
                RaisePropertyChanged(() => SelectedPrintDocument);
            }
        }
        #endregion

        #region Command
        public RelayCommand RefreshCommand { get; set; }
        public RelayCommand CustLookupCommand { get; set; }
        public RelayCommand ClearCustLookupCommand { get; set; }
        public RelayCommand RemoveSelectedCommand { get; set; }
        public RelayCommand PrintSelectedCommand { get; set; }
        public RelayCommand PrintDocGridRowDoubleClickCommand { get; set; }
        public RelayCommand SelectAllCommand { get; set; }

        public bool IsClearCustLookupEnable
        {
            get { return _isClearCustLookupEnable; }

            set
            {
                _isClearCustLookupEnable = value;
                RaisePropertyChanged(() => IsClearCustLookupEnable);
            }
        }

        /// <summary>
        /// Setting it ticks or unticks every row currently in the grid; rows loaded later by
        /// RefreshForm start unticked whatever this flag holds.
        /// </summary>
        public bool IsSelectAll
        {
            get { return _isSelectAll; }

            set
            {
                _isSelectAll = value;
                RaisePropertyChanged(() => IsSelectAll);

                // Relies on PrintDocumentGridEntities being non-null, which the constructor sets
                // up before any binding can reach this setter.
                foreach (InvoiceOrderDetailsEntity customerEntity in PrintDocumentGridEntities)
                {
                    customerEntity.IsRowSelected = value;
                }
            }
        }
        #endregion

        /// <summary>
        /// The view subscribes a handler that opens the customer picker; a true return makes
        /// CustomerFilterClick reload the grid, false leaves it as is.
        /// </summary>
        public delegate bool DlgtOpenCustomerPickerForm();
        public event DlgtOpenCustomerPickerForm EventOpenCustomerPickerForm;

        /// <summary>
        /// Collections and the data access object are created before PrintBatchesLoad runs, because
        /// the property setters it triggers reach RefreshForm, which clears and fills
        /// PrintDocumentGridEntities.
        /// </summary>
        public PirntBatchesRECViewModel()
        {
            StatusList = new ObservableCollection<string>();
            _pirntBatchesRECDB = new PirntBatchesRECDB();
            PrintDocumentGridEntities = new ObservableCollection<InvoiceOrderDetailsEntity>();

            RefreshCommand = new RelayCommand(RefreshClick);
            CustLookupCommand = new RelayCommand(CustomerFilterClick);
            ClearCustLookupCommand = new RelayCommand(ClearCustomerLookup);
            SelectAllCommand = new RelayCommand(SelectAllClick);
            RemoveSelectedCommand = new RelayCommand(RemoveSelectedClick);
            PrintSelectedCommand = new RelayCommand(PrintSelectedClick);
            PrintDocGridRowDoubleClickCommand = new RelayCommand(PrintDocGridRowDoubleClick);

            // GetSelectedDocumentIndex maps the selected text back to the enum by comparing
            // against these same descriptions, so both must come from EnumHelper in the same way.
            DocumentList = new ObservableCollection<string>()
            {
                EnumHelper.GetDescriptionAttribute(DocumentTypeEnum.SalesOrders),
                EnumHelper.GetDescriptionAttribute(DocumentTypeEnum.Invoices),
                EnumHelper.GetDescriptionAttribute(DocumentTypeEnum.Quotes),
                EnumHelper.GetDescriptionAttribute(DocumentTypeEnum.FreehandQuotes)
            };

            StatusList = new ObservableCollection<string>()
            {
               EnumHelper.GetDescriptionAttribute(StatusEnum.Entered),
               EnumHelper.GetDescriptionAttribute(StatusEnum.Committed)
            };

            PrintBatchesLoad();
        }

        /// <summary>
        /// Defaults both dates to the session date with the year end as their maximum and the
        /// status to Entered while _isFormLoad blocks queries. The document type is set after the
        /// finally block clears the flag, so that assignment runs the single initial load even if
        /// an exception occurred in the try block.
        /// </summary>
        private void PrintBatchesLoad()
        {
            try
            {
                _isFormLoad = true;

                StartDate = mSysVariables.dteSessionDate;
                StartDateMax = mSysVariables.dteCurrentYearEnds;
                EndDate = mSysVariables.dteSessionDate;
                EndDateMax = mSysVariables.dteCurrentYearEnds;
                SelectedStatus = EnumHelper.GetDescriptionAttribute(StatusEnum.Entered);
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
            finally
            {
                _isFormLoad = false;
            }

            SelectedDocument = EnumHelper.GetDescriptionAttribute(DocumentTypeEnum.SalesOrders);
        }

        /// <summary>
        /// Async void, so callers continue before the grid is filled and every failure has to be
        /// handled in the catch below. The grid is cleared first, then refilled from the repository
        /// result filtered by document type, status, the date range and the customer name.
        /// </summary>
        private async void RefreshForm()
        {
            try
            {
                if (_isFormLoad || _isSuspendRefresh)
                {
                    return;
                }

                PrintDocumentGridEntities.Clear();

                // A null result from the repository would make the ObservableCollection
                // constructor throw, which lands in the catch block below.
                ObservableCollection<InvoiceOrderDetailsEntity> ResultList =
                    new ObservableCollection<InvoiceOrderDetailsEntity>(await _pirntBatchesRECDB.GetInvoiceOrderDetails(GetSelectedDocumentIndex(), GetSelectedStatusIndex(), StartDate, EndDate, CustomerNameText));

                if (ResultList != null && ResultList.Count > 0)
                {
                    foreach (var item in ResultList)
                    {
                        // Each row is copied into a fresh entity with IsRowSelected false, so
                        // earlier ticks never carry over; fields other than the ones listed keep
                        // their default values.
                        PrintDocumentGridEntities.Add(
                              new InvoiceOrderDetailsEntity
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
                }
            }
            catch (Exception exception)
            {
                // On failure the grid is left empty rather than partly filled.
                PrintDocumentGridEntities.Clear();
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Compares the selected text with each description in turn; any text that matches none of
        /// the first three, including null, falls through to FreehandQuotes. For example, selecting
        /// the Invoices description returns (byte)DocumentTypeEnum.Invoices.
        /// </summary>
        private byte GetSelectedDocumentIndex()
        {
            if (SelectedDocument == EnumHelper.GetDescriptionAttribute(DocumentTypeEnum.SalesOrders))
            {
                return (byte)DocumentTypeEnum.SalesOrders;
            }
            else if (SelectedDocument == EnumHelper.GetDescriptionAttribute(DocumentTypeEnum.Invoices))
            {
                return (byte)DocumentTypeEnum.Invoices;
            }
            else if (SelectedDocument == EnumHelper.GetDescriptionAttribute(DocumentTypeEnum.Quotes))
            {
                return (byte)DocumentTypeEnum.Quotes;
            }
            else
            {
                return (byte)DocumentTypeEnum.FreehandQuotes;
            }
        }

        /// <summary>
        /// Only the Entered description maps to Entered; any other value, including null, is
        /// treated as Committed.
        /// </summary>
        private byte GetSelectedStatusIndex()
        {
            if (SelectedStatus == EnumHelper.GetDescriptionAttribute(StatusEnum.Entered))
            {
                return (byte)StatusEnum.Entered;
            }
            else
            {
                return (byte)StatusEnum.Committed;
            }
        }

        /// <summary>
        /// Only the manual refresh checks the date order. With a start date of the 10th and an end
        /// date of the 5th, it shows a warning and leaves the grid untouched. Status, document and
        /// customer changes refresh without this check.
        /// </summary>
        private void RefreshClick()
        {
            try
            {
                if (StartDate > EndDate)
                {
                    MessageBox.Show
                        (
                        SystemVariables.RefreshGridMessageOnDate,
                        SystemVariables.ApplicationProductName,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Warning
                        );

                    return;
                }
                else
                {
                    RefreshForm();
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// With no subscriber the command does nothing.
        /// </summary>
        private void CustomerFilterClick()
        {
            try
            {
                if (EventOpenCustomerPickerForm != null)
                {
                    if (EventOpenCustomerPickerForm())
                    {
                        RefreshForm();
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Clearing the name also disables the clear button through the CustomerNameText setter,
        /// then reloads the grid without a customer filter.
        /// </summary>
        public void ClearCustomerLookup()
        {
            CustomerNameText = string.Empty;

            RefreshForm();
        }

        /// <summary>
        /// Sends the ticked rows' InvDocIDs and the current document type to the repository after a
        /// Yes/No confirmation. The grid is reloaded afterwards only when PL_VPNModeOn is set;
        /// otherwise the rows stay as they were.
        /// </summary>
        private async void RemoveSelectedClick()
        {
            try
            {
                int TotalSelected =
                        PrintDocumentGridEntities.Where(x => x.IsRowSelected).Count();
                if (TotalSelected == 0)
                {
                    return;
                }

                // The dialog offers only Yes and No, so anything other than No goes ahead with the
                // removal.
                if (MessageBox.Show(
                        String.Format(SystemVariables.SetDocumentPrintedConfirmation,SystemVariables.PL_NameCustomer),
                        SystemVariables.ApplicationProductName,
                        MessageBoxButtons.YesNo,
                        MessageBoxIcon.Question) ==
                            DialogResult.No)
                    {
                        return;
                    }

                await _pirntBatchesRECDB.RemoverSelectedPrintBatch(
                              PrintDocumentGridEntities
                             .Where(x => x.IsRowSelected)
                             .Select(x => x.InvDocID)
                             .ToList(), GetSelectedDocumentIndex());

                if (mSysVariables.PL_VPNModeOn)
                {
                    RefreshForm();
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Asks whether to add a batch list report, prints each ticked document through its own
        /// view model, then prints the report if Yes was chosen.
        /// </summary>
        private void PrintSelectedClick()
        {
            try
            {
                if (PrintDocumentGridEntities == null || PrintDocumentGridEntities.Count == 0)
                {
                    return;
                }

                int TotalSelected =
                        PrintDocumentGridEntities.Where(x => x.IsRowSelected).Count();
                if (TotalSelected == 0)
                {
                    return;
                }

                bool isBatchListReportToBePrint = false;

                // Cancel stops before anything is printed; Yes prints the documents followed by
                // the batch list report; No prints the documents only.
                DialogResult resDlgDialog = MessageBox.Show(
                String.Format(SystemVariables.IncludeBatchListReport),
                SystemVariables.ApplicationProductName,
                MessageBoxButtons.YesNoCancel,
                 MessageBoxIcon.Question);

                if (resDlgDialog == DialogResult.Cancel)
                {
                    return;
                }
                else
                {
                    if (resDlgDialog == DialogResult.Yes)
                    {
                        isBatchListReportToBePrint = true;
                    }
                    else if (resDlgDialog == DialogResult.No)
                    {
                        isBatchListReportToBePrint = false;
                    }
                }

                // Set before the print loops and cleared in the finally block, so no refresh can
                // clear the collection while it is being enumerated.
                _isSuspendRefresh = true;

                if (PrintDocumentGridEntities != null)
                {
                    int TotalSelectedDocument =
                        PrintDocumentGridEntities.Where(x => x.IsRowSelected).Count();

                    if (TotalSelectedDocument > 0)
                    {
                        byte documentIndex = GetSelectedDocumentIndex();

                        // Each ticked row gets a new view model of the matching type, which loads
                        // the document by InvDocID and prints it. For sales types
                        // IsSupressPrintEmailMessages is set before PrintData; sales orders load
                        // through LoadInv while invoices and quotes use LoadDocument.
                        switch (documentIndex)
                        {
                            case (byte)DocumentTypeEnum.SalesOrders:
                                foreach (var PrintDocument in PrintDocumentGridEntities.Where(x => x.IsRowSelected))
                                {
                                    SalesViewModel salesOrderViewModel =
                                         new SalesViewModel(ARSalesType.SalesOrder, false, false, false, String.Empty, false);

                                    salesOrderViewModel.LoadTheForm();
                                    salesOrderViewModel.LoadInv(PrintDocument.InvDocID);
                                    salesOrderViewModel.IsSupressPrintEmailMessages = true;
                                    salesOrderViewModel.PrintData();
                                }
                                break;

                            case (byte)DocumentTypeEnum.Invoices:
                                foreach (var PrintDocument in PrintDocumentGridEntities.Where(x => x.IsRowSelected))
                                {
                                    SalesViewModel salesInvoiceViewModel =
                                          new SalesViewModel(ARSalesType.SalesInvoice, false, false, false, String.Empty, false);

                                    salesInvoiceViewModel.LoadTheForm();
                                    salesInvoiceViewModel.LoadDocument(PrintDocument.InvDocID);
                                    salesInvoiceViewModel.IsSupressPrintEmailMessages = true;
                                    salesInvoiceViewModel.PrintData();
                                }
                                break;

                            case (byte)DocumentTypeEnum.Quotes:
                                foreach (var PrintDocument in PrintDocumentGridEntities.Where(x => x.IsRowSelected))
                                {
                                    SalesViewModel salesQuotesViewModel =
                                           new SalesViewModel(ARSalesType.Quote, false, false, false, String.Empty, false);

                                    salesQuotesViewModel.LoadTheForm();
                                    salesQuotesViewModel.LoadDocument(PrintDocument.InvDocID);
                                    salesQuotesViewModel.IsSupressPrintEmailMessages = true;
                                    salesQuotesViewModel.PrintData();
                                }
                                break;

                            // Freehand quotes use their own view model with no LoadTheForm step
                            // and print through FHQPrintClick.
                            case (byte)DocumentTypeEnum.FreehandQuotes:
                                foreach (var PrintDocument in PrintDocumentGridEntities.Where(x => x.IsRowSelected))
                                {
                                    FreehandQuotesViewModel fhqvm =
                                          new FreehandQuotesViewModel();

                                    fhqvm.LoadDocument(PrintDocument.InvDocID);
                                    fhqvm.FHQPrintClick();
                                }
                                break;
                        }
                    }
                }

                // The report is built from the same ticked rows after all the documents have been
                // sent to print.
                if (isBatchListReportToBePrint)
                {
                    arPrintBatches reportViewer = new arPrintBatches();

                    dsPrintBatches dsData = uFillData();

                    int RecordsCount = dsData.tblBatch.Rows.Count;
                    
                    // An empty table throws NoDataFoundException, which goes to the outer catch
                    // and is shown as an error; the finally block still runs.
                    if (RecordsCount == 0)
                    {
                        throw new NoDataFoundException(ExceptionMessage.NoDataExceptionMessage);
                    }

                    // MissingSchemaAction.Ignore drops any columns that the report's dataset
                    // schema lacks instead of adding them.
                    reportViewer.DsPrintBatches1.Merge(dsData, true, MissingSchemaAction.Ignore);

                    reportViewer.CoName.Value = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName;
                    reportViewer.ReportFooter.Value = SystemVariables.PL_ReportFooter;
                    reportViewer.RecordsCount.Value = RecordsCount.ToString();


                    // The report has to be run so that Document holds generated pages before Print
                    // is called.
                    reportViewer.Run(false);

                    // Print the report
                    reportViewer.Document.Print(false, false);

                    // Errors while releasing the report are swallowed so they never reach the
                    // error dialog after a completed print.
                    try
                     {
                        if (reportViewer != null)
                        {
                            reportViewer = null;
                        }

                        GC.WaitForPendingFinalizers();
                        GC.Collect();
                    }
                    catch (Exception)
                    {

                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
            finally
            {
                // The finally block also runs on the early returns above, including Cancel and an
                // empty selection, so in VPN mode the grid reloads even when nothing was printed.
                _isSuspendRefresh = false;

                if (NorreLio.Palladium.Common.Settings.mSysVariables.PL_VPNModeOn)
                {
                    RefreshForm();
                }
            }
        }

        /// <summary>
        /// Builds one tblBatch row per ticked grid row, filling columns by position: document id,
        /// journal date, required date, user, customer and reference. Dates are written as short
        /// date strings in the current culture, and Total is not included. The column order must
        /// match the tblBatch schema.
        /// </summary>
        private dsPrintBatches uFillData()
        {
            try
            {
                dsPrintBatches dsData = new dsPrintBatches();

                foreach (var PrintDocument in PrintDocumentGridEntities.Where(x => x.IsRowSelected))
                {
                    DataRow dr = dsData.tblBatch.NewRow();
                    dr[0] = PrintDocument.InvDocID;
                    dr[1] = PrintDocument.JournalDate.ToShortDateString();
                    dr[2] = PrintDocument.Required.ToShortDateString();
                    dr[3] = PrintDocument.UserName;
                    dr[4] = PrintDocument.CustName;
                    dr[5] = PrintDocument.Reference;
                    dsData.tblBatch.Rows.Add(dr);

                }

                return dsData;
            }
            catch (Exception exception)
            {
                throw exception;
            }
        }

        /// <summary>
        /// Toggles the tick on the current row; nothing happens when no row is selected.
        /// </summary>
        private void PrintDocGridRowDoubleClick()
        {
            try
            {
                if (SelectedPrintDocument != null)
                {
                    SelectedPrintDocument.IsRowSelected = !SelectedPrintDocument.IsRowSelected;
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Ticks every row currently in the grid but leaves the IsSelectAll property unchanged.
        /// </summary>
        private void SelectAllClick()
        {
            foreach (InvoiceOrderDetailsEntity customerEntity in PrintDocumentGridEntities)
            {
                customerEntity.IsRowSelected = true;
            }
        }
    }
}
