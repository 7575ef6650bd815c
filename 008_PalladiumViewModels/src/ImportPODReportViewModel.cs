/*
 * Drives a proof-of-delivery management report form. It loads active customers from
 * PODImportDocumentDB, lets the user filter and pick them, and on OK fetches report rows for the
 * chosen customers, view type and date range. The constructor sets date bounds from the system
 * year, loads customers, then applies the view-all, all-customers defaults. Several setters have
 * side effects: SelectedCustomersList reruns Validation to enable OK, SearchText refilters the
 * customer list, and IsAllCustomer toggles the list's enabled state. ReportOkButtonClick awaits
 * LoadQuery, which rebuilds aReport and myDataSet, then fills report parameters and raises
 * EventOpenActiveReportViewer unless IsRedo is set.
 */
using System;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Windows;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Helpers;
using Palladium.Common;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.Entities;
using Palladium.Reports;
using System.Text;
using System.Threading.Tasks;

namespace Palladium.ViewModels
{
    public class ImportPODReportViewModel : BaseViewModel
    {
        #region Events

        public delegate void DlgtOpenActiveReportViewer();

        /// <summary>
        /// Raised by ReportOkButtonClick only when aReport already holds data and parameters and
        /// IsRedo is false.
        /// </summary>
        public event DlgtOpenActiveReportViewer EventOpenActiveReportViewer;

        public delegate void dlgtClosePODReportForm();

        /// <summary>
        /// Raised by CloseForm; when no handler is attached, closing does nothing.
        /// </summary>
        public event dlgtClosePODReportForm EventClosePODReportForm;

        #endregion
        /// <summary>
        /// Replaced with a new instance on each LoadQuery run, so a subscriber must read it after
        /// the event rather than keep an earlier reference.
        /// </summary>
        public arPODManagement aReport;
        /// <summary>
        /// Rebuilt by LoadQuery from the database rows; its tblPODManagement row count decides
        /// whether the report is prepared or NoDataFoundException is thrown.
        /// </summary>
        public dsPODManagement myDataSet;
        private readonly PODImportDocumentDB _pODImportDocumentDB;
        #region Public Property

        /// <summary>
        /// The four min/max date pairs are set once in the constructor to the start and end of the
        /// current system year.
        /// </summary>
        private DateTime _startDateMinValue;

        public DateTime StartDateMinValue
        {
            get { return _startDateMinValue; }
            set { _startDateMinValue = value; RaisePropertyChanged(() => StartDateMinValue); }
        }

        private DateTime _startDateMaxValue;

        public DateTime StartDateMaxValue
        {
            get { return _startDateMaxValue; }
            set { _startDateMaxValue = value; RaisePropertyChanged(() => StartDateMaxValue); }
        }

        private DateTime _finishDateMinValue;

        public DateTime FinishDateMinValue
        {
            get { return _finishDateMinValue; }
            set { _finishDateMinValue = value; RaisePropertyChanged(() => FinishDateMinValue); }
        }

        private DateTime _finishDateMaxValue;

        public DateTime FinishDateMaxValue
        {
            get { return _finishDateMaxValue; }
            set { _finishDateMaxValue = value; RaisePropertyChanged(() => FinishDateMaxValue); }
        }

        /// <summary>
        /// IsViewAll, IsDeliveryAdvice, IsInvoiceOnly, IsNoPODRequired and IsOutstandingOnly are
        /// checked as a chain by LoadQuery for the view code and by ReportOkButtonClick for the
        /// filter label, each in its own order, and the first true flag wins.
        /// </summary>
        private bool _isViewAll;

        public bool IsViewAll
        {
            get { return _isViewAll; }
            set { _isViewAll = value; RaisePropertyChanged(() => IsViewAll); }
        }

        private bool _isDeliveryAdvice;

        public bool IsDeliveryAdvice
        {
            get { return _isDeliveryAdvice; }
            set { _isDeliveryAdvice = value; RaisePropertyChanged(() => IsDeliveryAdvice); }
        }

        private bool _isInvoiceOnly;

        public bool IsInvoiceOnly
        {
            get { return _isInvoiceOnly; }
            set { _isInvoiceOnly = value; RaisePropertyChanged(() => IsInvoiceOnly); }
        }

        private bool _isNoPODRequired;

        public bool IsNoPODRequired
        {
            get { return _isNoPODRequired; }
            set { _isNoPODRequired = value; RaisePropertyChanged(() => IsNoPODRequired); }
        }

        private bool _isOutstandingOnly;

        public bool IsOutstandingOnly
        {
            get { return _isOutstandingOnly; }
            set { _isOutstandingOnly = value; RaisePropertyChanged(() => IsOutstandingOnly); }
        }

        /// <summary>
        /// Holds the customers offered for picking; SearchTextChanged replaces it with a filtered
        /// copy, and AllCustomerCheckedChanged and SelectAllClick copy from it.
        /// </summary>
        private ObservableCollection<CustomerEntity> _customersReportList;
        public ObservableCollection<CustomerEntity> CustomersReportList
        {
            get { return _customersReportList; }
            set { _customersReportList = value; RaisePropertyChanged(() => CustomersReportList); }
        }

        private ObservableCollection<CustomerEntity> _selectedCustomersList;

        /// <summary>
        /// Assigning a new collection reruns Validation, but changing the existing collection in
        /// place, for example with Clear, does not.
        /// </summary>
        public ObservableCollection<CustomerEntity> SelectedCustomersList
        {
            get { return _selectedCustomersList; }
            set
            {
                _selectedCustomersList = value;
                RaisePropertyChanged(() => SelectedCustomersList);

                Validation();
            }
        }

        private bool _isReportOKEnable;

        public bool IsReportOKEnable
        {
            get { return _isReportOKEnable; }
            set
            {
                _isReportOKEnable = value;
                RaisePropertyChanged(() => IsReportOKEnable);
            }
        }

        private string _searchText;

        /// <summary>
        /// Each assignment reloads and refilters CustomersReportList through SearchTextChanged.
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

        private bool _isAllCustomer;

        /// <summary>
        /// Checking it copies every listed customer into SelectedCustomersList and disables the
        /// list; unchecking only re-enables the list and keeps the current selection.
        /// </summary>
        public bool IsAllCustomer
        {
            get { return _isAllCustomer; }
            set
            {
                _isAllCustomer = value;
                RaisePropertyChanged(() => IsAllCustomer);

                AllCustomerCheckedChanged();
            }
        }

        private bool _isSelectedCustomer;

        public bool IsSelectedCustomer
        {
            get { return _isSelectedCustomer; }
            set
            {
                _isSelectedCustomer = value;
                RaisePropertyChanged(() => IsSelectedCustomer);
            }
        }

        private bool _isSearch;

        public bool IsSearch
        {
            get { return _isSearch; }
            set
            {
                _isSearch = value;
                RaisePropertyChanged(() => IsSearch);
            }
        }

        #endregion

        #region Properties

        private DateTime _reportStartDate;

        public DateTime ReportStartDate
        {
            get { return _reportStartDate; }
            set
            {
                _reportStartDate = value;
                RaisePropertyChanged(() => ReportStartDate);
            }
        }

        private DateTime _reportFinishDate;

        public DateTime ReportFinishDate
        {
            get { return _reportFinishDate; }
            set
            {
                _reportFinishDate = value;
                RaisePropertyChanged(() => ReportFinishDate);
            }
        }


        /// <summary>
        /// Starts true so the customer list is usable until IsAllCustomer is checked.
        /// </summary>
        private bool _isEnabledCustomersReportList = true;

        public bool IsEnabledCustomersReportList
        {
            get { return _isEnabledCustomersReportList; }
            set
            {
                _isEnabledCustomersReportList = value;
                RaisePropertyChanged(() => IsEnabledCustomersReportList);
            }
        }

        #endregion

        #region Commands



        public RelayCommand SelectAllCommand
        {
            get;
            set;
        }

        public RelayCommand CloseCommand
        {
            get;
            set;
        }

        public RelayCommand OkCommand
        {
            get;
            set;
        }

        #endregion
       
        public string ReportName;
        /// <summary>
        /// When true, ReportOkButtonClick still prepares aReport but does not raise
        /// EventOpenActiveReportViewer.
        /// </summary>
        public bool IsRedo;

        #region constructor

        public ImportPODReportViewModel()
        {
            SelectAllCommand = new RelayCommand(SelectAllClick);
            CloseCommand = new RelayCommand(CloseForm);
            OkCommand = new RelayCommand(ReportOkButtonClick);
            _pODImportDocumentDB = new PODImportDocumentDB();
            // Both date pickers are limited to the current system year, and the default range runs
            // from the year start to the session date.
            StartDateMinValue = Settings.mSysVariables.dteCurrentYearBegan;
            StartDateMaxValue = Settings.mSysVariables.dteCurrentYearEnds;
            FinishDateMinValue = Settings.mSysVariables.dteCurrentYearBegan;
            FinishDateMaxValue = Settings.mSysVariables.dteCurrentYearEnds;
            CustomersReportList = new ObservableCollection<CustomerEntity>();
            // This assignment runs Validation while IsAllCustomer is still false and the list is
            // empty, so OK starts disabled until the defaults below are applied.
            SelectedCustomersList = new ObservableCollection<CustomerEntity>();

            ReportStartDate = Settings.mSysVariables.dteCurrentYearBegan;
            ReportFinishDate = Settings.mSysVariables.dteSessionDate;

            RefreshForm();

            // None of these flags has been set by the steps above, so this branch applies the
            // defaults; setting IsAllCustomer copies the just-loaded customers into
            // SelectedCustomersList, which reruns Validation and enables OK.
            if (IsViewAll == false && IsDeliveryAdvice == false && IsNoPODRequired == false && IsOutstandingOnly == false)
            {
                IsViewAll = true;
                IsAllCustomer = true;
            }

        }

        /// <summary>
        /// Enables OK when all customers is checked, or when at least one customer is selected.
        /// Example: with IsAllCustomer false, two selected customers give true, and a null or empty
        /// selection gives false.
        /// </summary>
        private void Validation()
        {
            if (IsAllCustomer == false)
            {
                if (SelectedCustomersList == null || SelectedCustomersList.Count == 0)
                {
                    IsReportOKEnable = false;
                    return;
                }
                IsReportOKEnable = true;
                return;
            }

            IsReportOKEnable = true;
        }

        /// <summary>
        /// Reloads active customers from the database and rechecks OK. If the load fails, the list
        /// has already been cleared and the error is shown in a dialog.
        /// </summary>
        private void RefreshForm()
        {
            try
            {
                CustomersReportList.Clear();

                CustomersReportList = new ObservableCollection<CustomerEntity>(_pODImportDocumentDB.GetActiveCustomers());

                Validation();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void AllCustomerCheckedChanged()
        {
            if (IsAllCustomer)
            {
                IsEnabledCustomersReportList = false;
                // A new collection is assigned rather than filled in place so that the
                // SelectedCustomersList setter runs Validation.
                SelectedCustomersList = new ObservableCollection<CustomerEntity>(CustomersReportList.ToList());
            }
            else
            {
                IsEnabledCustomersReportList = true;
            }
        }

        /// <summary>
        /// Toggles between selecting every listed customer and selecting none, comparing counts
        /// only. Example: with 5 listed and 5 selected it clears the selection; with 5 listed and 3
        /// selected it selects all 5.
        /// </summary>
        public void SelectAllClick()
        {
            if (SelectedCustomersList.Count == CustomersReportList.Count)
            {
                SelectedCustomersList.Clear();
            }
            else
            {
                SelectedCustomersList = new ObservableCollection<CustomerEntity>(CustomersReportList.ToList());
            }

            // Needed because Clear on the existing collection bypasses the setter that would
            // otherwise revalidate.
            Validation();
        }

        /// <summary>
        /// Reloads the full active-customer list, then keeps customers whose name or description
        /// contains the trimmed search text, ignoring case. Example: " north " becomes "north" and
        /// matches a customer named "North Depot". An empty or all-space search keeps every
        /// customer. Any failure, including a null value reaching Trim or ToLower, is shown in an
        /// error dialog.
        /// </summary>
        public void SearchTextChanged()
        {
            try
            {
                CustomersReportList.Clear();

                CustomersReportList = new ObservableCollection<CustomerEntity>(_pODImportDocumentDB.GetActiveCustomers());

                CustomersReportList = new ObservableCollection<CustomerEntity>(CustomersReportList.Where(x => x.CustomerName.ToLower().Contains(SearchText.Trim().ToLower())
                    || x.Description.ToLower().Contains(SearchText.Trim().ToLower())));
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        public void CloseForm()
        {
            if (EventClosePODReportForm != null)
                EventClosePODReportForm();
        }
        /// <summary>
        /// Runs as async void from OkCommand, so every error, including the NoDataFoundException it
        /// throws itself, ends in the error dialog and never reaches the caller.
        /// </summary>
        public async void ReportOkButtonClick()
        {
            try
            {
                // A start date later than the finish date stops here with a warning, and no query
                // runs.
                if (ReportStartDate > ReportFinishDate)
                {
                    MessageBox.Show(ExceptionMessage.MaxStartDate, SystemVariables.ApplicationProductName, MessageBoxButton.OK,
                        MessageBoxImage.Exclamation);
                    return;
                }
                // LoadQuery is awaited, so the row count below includes every row it added.
                await LoadQuery();
                ReportName = "PODManagement";
                // An empty result throws into the catch below, so the user sees the no-data
                // message through the error dialog.
                if (myDataSet.tblPODManagement.Rows.Count == 0)
                {
                    throw new NoDataFoundException(ExceptionMessage.DataNotFoundForReport);
                }
                else
                {
                    // Merges the loaded rows into the report's own DsPODManagement1 dataset before
                    // the report parameters are set.
                    aReport.DsPODManagement1.Merge(myDataSet);
                    aReport.CoName.Value = Settings.mSysVariables.PL_CurrentCompanyName;
                    aReport.StartDate.Value = ReportStartDate.ToShortDateString();
                    aReport.FinishDate.Value = ReportFinishDate.ToShortDateString();
                    aReport.DecimalPlaces.Value = SystemVariables.PL_CurrencyDecimal.ToString();
                    aReport.ReportFooter.Value = SystemVariables.PL_ReportFooter;
                    // Sets a label for the active view; when no flag is true, no filter value is
                    // assigned.
                    if (IsViewAll)
                    {
                        aReport.filter.Value = "";
                    }
                    else if (IsDeliveryAdvice)
                    {
                        aReport.filter.Value = "by Delivery Advice";
                    }
                    else if (IsInvoiceOnly)
                    {
                        aReport.filter.Value = "by Invoice";
                    }
                    else if (IsOutstandingOnly)
                    {
                        aReport.filter.Value = "by Outstanding";
                    }
                    else if (IsNoPODRequired)
                    {
                        aReport.filter.Value = "by No POD Required";
                    }

                    if (!IsRedo)
                        if (EventOpenActiveReportViewer != null)
                            EventOpenActiveReportViewer();
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }
        /// <summary>
        /// Builds a comma-joined customer list and a view code, awaits the POD data, and copies
        /// each row into a fresh myDataSet. Errors are shown here and not rethrown, so
        /// ReportOkButtonClick goes on to check the row count.
        /// </summary>
        private async Task LoadQuery()
        {
            try
            {
                // Fresh objects on each run keep rows from an earlier OK press out of this report.
                aReport = new arPODManagement();
                myDataSet = new dsPODManagement();

                StringBuilder CustList = new StringBuilder();
                foreach (var SelectedCustomer in SelectedCustomersList)
                {
                    CustList.Append(SelectedCustomer.CustomerName + ",");
                }
                // Drops the trailing comma; example: customers A and B give "A,B," and then "A,B".
                // With no selected customer the length argument is -1, so Substring throws and the
                // catch reports it. Validation enables OK only when a customer is selected or all
                // customers is checked.
                string CustomerList = CustList.ToString().Substring(0, CustList.ToString().Length - 1);

                // View codes go by the first true flag: view all 0, delivery advice 1, no POD
                // required 2, outstanding 3, invoice only 4; with no flag true the code stays 0.
                // Example: only IsOutstandingOnly true gives 3.
                int TypeView = 0;

                if (IsViewAll)
                {
                    TypeView = 0;
                }
                else if (IsDeliveryAdvice)
                {
                    TypeView = 1;
                }
                else if (IsNoPODRequired)
                {
                    TypeView = 2;
                }
                else if (IsOutstandingOnly)
                {
                    TypeView = 3;
                }
                else if (IsInvoiceOnly)
                {
                    TypeView = 4;
                }

                var PODTable = await _pODImportDocumentDB.GetPODManagementData(CustomerList, TypeView, ReportStartDate, ReportFinishDate);
                foreach (DataRow row in PODTable.Rows)
                {
                    // Rows.Add with no values appends a row that the assignments below fill column
                    // by column.
                    var dRow = myDataSet.tblPODManagement.Rows.Add();
                    dRow["DocumentType"] = row["DocumentType"];
                    // A null or DBNull journal date becomes an empty string; any other value is
                    // converted and stored as a short date string in the current culture.
                    if (row["dteJournalDate"] != null && row["dteJournalDate"] != DBNull.Value)
                    {
                        dRow["dteJournalDate"] = Convert.ToDateTime(row["dteJournalDate"]).ToShortDateString();
                    }
                    else
                    {
                        dRow["dteJournalDate"] = "";
                    }
                    
                    // The remaining columns are copied as they are, including any DBNull values.
                    dRow["strInvDocID"] = row["strInvDocID"];
                    dRow["strDeliveryAdvice"] = row["strDeliveryAdvice"];
                    dRow["strCustName"] = row["strCustName"];
                    dRow["strCustDesc"] = row["strCustDesc"];
                    dRow["PODReceived"] = row["PODReceived"];
                    dRow["Amount"] = row["Amount"];
                    dRow["strInvDADoc"] = row["strInvDADoc"];
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        #endregion
    }
}
