/*
 * Lets a user view the stored customers, load a customer spreadsheet into a grid, check it and
 * write it to the database. BindCustomers fills CustomerEntities from the database and decrypts
 * two password fields. LoadFile reads a spreadsheet, renames old-style headers, checks the column
 * order and replaces the grid contents. ImportFile validates the grid, saves every row in one
 * transaction, may post balancing journals for changed AR and deposit accounts, and may send new
 * customers to the Kenya tax service. _isLoading guards against overlapping runs, and
 * dtOldCustomerData holds the account baseline that ImportFile compares against, set by whichever
 * of BindCustomers or LoadFile ran last.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using System.Collections.ObjectModel;
using System.Windows;
using System.Windows.Controls;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Data;
using System.Data.OleDb;
using System.Data.SqlClient;
using System.Windows.Forms;
using Palladium.Common.Helpers;
using Palladium.CustomControls;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Microsoft.Win32;
using Palladium.DataAccess.Repository.ControlPanel;
using System.Threading;
using Palladium.ViewModels.HelperClasses;
using System.Transactions;
using Palladium.BusinessService;
using Palladium.BusinessService.HelperService;

namespace Palladium.ViewModels.ControlPanel
{
    /// <summary>
    /// View model behind the customer import and export screen. The view binds to its commands and
    /// collections and listens to its two progress events.
    /// </summary>
    public class CustomersImportExportViewModel : BaseViewModel
    {
        /// <summary>
        /// Used by ImportFile to get the currency codes that each grid row's Currency must match.
        /// </summary>
        private CurrencyDB _currencydb;

        /// <summary>
        /// Signature of the event that tells the view to show its progress display.
        /// </summary>
        public delegate void DlgtOpenProgressStatus();
        /// <summary>
        /// Raised with no null check in BindCustomers and ImportFile, so a handler must be attached
        /// before either command runs.
        /// </summary>
        public event DlgtOpenProgressStatus EvenOpenProgressStatus;

        /// <summary>
        /// Signature of the event that passes progress text to the view.
        /// </summary>
        public delegate void DlgtOpenProgressStatusUpdate(String i);
        /// <summary>
        /// Carries formatted progress text. An empty string is sent when a load or import ends or
        /// stops early.
        /// </summary>
        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;

        #region Private members

        /// <summary>
        /// Rows shown in the grid. They come from the database in BindCustomers or from the
        /// spreadsheet in LoadFile, and ImportFile saves them.
        /// </summary>
        private ObservableCollection<CustomerEntity> _customerEntities = new ObservableCollection<CustomerEntity>();

        /// <summary>
        /// Row chosen in the grid. RemoveItem deletes it from CustomerEntities.
        /// </summary>
        private CustomerEntity _selectedCustomer = new CustomerEntity();

        /// <summary>
        /// Rows converted from the last loaded spreadsheet, which become the new CustomerEntities.
        /// </summary>
        List<CustomerEntity> _lstExcelData = new List<CustomerEntity>();
        /// <summary>
        /// Account baseline that ImportFile converts back into entities and compares with the grid
        /// to find customers whose accounts changed.
        /// </summary>
        DataTable dtOldCustomerData = new DataTable();

        /// <summary>
        /// Data access object for every customer read and write, balance lookup and journal call in
        /// this class.
        /// </summary>
        private CustomersImportExportDB _customersImportExportDB;

        /// <summary>
        /// Backing field for IsVisibleCustomerEntities.
        /// </summary>
        private bool _isVisibleCustomerEntities;

        /// <summary>
        /// Set while BindCustomers or ImportFile runs. A second call made meanwhile returns at once
        /// without doing any work.
        /// </summary>
        private bool _isLoading;
        /// <summary>
        /// Set when BindCustomers returns early because a load is already running, so that call's
        /// finally block leaves the running load's progress text alone.
        /// </summary>
        private bool _isReturn;
        /// <summary>
        /// Used only by the constructor to read DefaultOptions.
        /// </summary>
        private CommonAccessDB _commonAccessDB;
        // Using a CoOpt entity for Import/Export functionality
        public CoOptEntity DefaultOptions;

        /// <summary>
        /// List form of the customers read by BindCustomers. dtOldCustomerData is built from it.
        /// </summary>
        List<CustomerEntity> lstOldCustomerData = new List<CustomerEntity>();

        #endregion

        #region Public members

        /// <summary>
        /// Runs BindCustomers.
        /// </summary>
        public RelayCommand GetCustomersCommand { get; set; }

        /// <summary>
        /// Runs LoadFile.
        /// </summary>
        public RelayCommand LoadFileCommand { get; set; }

        /// <summary>
        /// Runs ImportFile.
        /// </summary>
        public RelayCommand ImportFileCommand { get; set; }

        /// <summary>
        /// Runs RemoveItem.
        /// </summary>
        public RelayCommand DeleteCommand { get; set; }

        #endregion

        #region Public properties

        /// <summary>
        /// Setting a new collection raises PropertyChanged so the grid rebinds. Adding or removing
        /// rows is reported by the ObservableCollection itself.
        /// </summary>
        public ObservableCollection<CustomerEntity> CustomerEntities
        {
            get
            {
                return _customerEntities;
            }

            set
            {
                _customerEntities = value;
                RaisePropertyChanged(() => CustomerEntities);
            }
        }

        /// <summary>
        /// May be set to null by the view. RemoveItem checks for that before removing.
        /// </summary>
        public CustomerEntity SelectedCustomerEntity
        {
            get
            {
                return _selectedCustomer;
            }

            set
            {
                _selectedCustomer = value;
                RaisePropertyChanged(() => SelectedCustomerEntity);
            }
        }

        /// <summary>
        /// Visiablity of CustomerEntities
        /// </summary>
        public bool IsVisibleCustomerEntities
        {
            // Returns the stored flag.
            get
            {
                return _isVisibleCustomerEntities;
            }

            // Set to true by BindCustomers and LoadFile once they start or finish filling the
            // grid.
            set
            {
                _isVisibleCustomerEntities = value;
                RaisePropertyChanged(() => IsVisibleCustomerEntities);
            }
        }

        /// <summary>
        /// Expected spreadsheet headers, in the order the columns must appear. Index i lines up
        /// with _arrayFieldsOld[i]. LoadFile uses these names both as the rename target and in the
        /// order check.
        /// </summary>
        string[] _arrayFields = new string[]{"Customer Number","Customer Name","Contact","Street1","Street2","City","Province","Postal","Country","Country Code","Phone","Cell Phone",
                                            "Fax","Email","Email Inv","Email Stat","VAT","CK","Field1","Field2","Field3","Field4","Field5","Field6","Field7","Field8","Field9","Field10",
            "Field11","Field12","Field13","Field14","Field15","Field16","Field17","Field18","Notes","Term","IsCreditCtrl","Credit Limit","IsCredit Hold","Pricelist","Int Rate",
            "Department","Currency","Category","Tender Type","Trade Disc Perc","CreditLimitOverride","CreditLimitExpiryDate","PartialBackOrders","INVFormDocName","ORDFormDocName",
            "IsMatrixType","Matrix Type","IsInactive","Value Based","Sales Name","Center","IsInvWorkflowNew","IsInvWorkflowDA","IsInvWorkflowSO","Website","RSTTerminalSync","Tax Code",
            "EmailOso","NAPrintMethod","DelMethodCode","AR Account", "Deposit Account","Contact2","Distribution Method","Suburb","Facebook","LinkedIn","ParentCust","DocPassword","eComPassword",
            "IsSynctwebstore","WebstoreEmail","CustomerPin"};

        /// <summary>
        /// Old-style header names, matched to _arrayFields by index. If a sheet uses these,
        /// LoadFile renames each one to the display name at the same index before the order check.
        /// </summary>
        string[] _arrayFieldsOld = new string[]{"strCustName","strCustDesc","strContact","strStreet1","strStreet2","strCity","strProvince","strPostal","strCountry","strCountryCode",
            "strPhone","strCellPhone","strFax","strEmail","strEmailInv","strEmailStat","strVAT","strCK","strField1","strField2","strField3","strField4","strField5","strField6",
            "strField7","strField8","strField9","strField10","strField11","strField12","strField13","strField14","strField15","strField16","strField17","strField18","strNotes",
            "strTerm","bitCreditCtrl","decCreditLimit","bitCreditHold","strPricelist","decIntRate","intDept","strCurrency","strCustCategory","strTenderType","decTradeDiscPerc",
            "decCreditLimitOverride","dteCreditLimitExpiryDate","intPartialBackOrders","strINVFormDocName","strORDFormDocName","bitMatrixType","strMatrixType","bitInactive",
            "strContractPricing","strSalesName","strCenter","bitInvWorkflowNew","bitInvWorkflowDA","bitInvWorkflowSO","strWebsite","strRSTTerminalSync","strTaxCode","strEmailOso",
            "intNAPrintMethod","strDelMethodCode","ARAccount", "DepositAccount","strContact2","intDelMethod","strSuburb","strFacebook","strLinkedIn","strParentCust",
            "strDocPassword","streComPassword","blnIsSynctwebstore", "strWebstoreEmail","strCustomerPin"};

        #endregion

        /// <summary>
        /// Wires each command to its private method and reads the default options. Reading .Result
        /// blocks the calling thread until GetDefaultNotes has finished.
        /// </summary>
        public CustomersImportExportViewModel()
        {
            // This sets the shared home currency code only when none is set yet.
            // ImportFile and the journal entries read that value later.
            if (string.IsNullOrWhiteSpace(SystemVariables.PL_HomeCurrencyCode))
                SystemVariables.PL_HomeCurrencyCode = "ZAR";

            // Both data objects have to exist before DefaultOptions is read on the last line.
            _currencydb = new CurrencyDB();
            _commonAccessDB = new CommonAccessDB();

            _customersImportExportDB = new CustomersImportExportDB();
            GetCustomersCommand = new RelayCommand(BindCustomers);
            LoadFileCommand = new RelayCommand(LoadFile);
            ImportFileCommand = new RelayCommand(ImportFile);
            DeleteCommand = new RelayCommand(RemoveItem);
            DefaultOptions = _commonAccessDB.GetDefaultNotes().Result;
        }


        /// <summary>
        /// Loads every stored customer into the grid on a worker thread and reports progress. It is
        /// async void, so its errors only reach the catch below, which shows them in a dialog.
        /// </summary>
        private async void BindCustomers()
        {
            // Records whether this call took the _isLoading guard, so the finally block clears
            // only a guard that this call set.
            bool ownsLoad = false;
            try
            {
                // A call made while another load or an import is running sets _isReturn and
                // returns without loading anything.
                if (_isLoading)
                {
                    _isReturn = true;
                    return;
                }    


                _isLoading = true;
                ownsLoad = true;
                IsVisibleCustomerEntities = true;

                // The database read, decryption and progress loop run off the UI thread. Anything
                // that touches the dispatcher inside has to marshal back.
                await Task.Run(async () =>
                {
                    var customersData = new ObservableCollection<CustomerEntity>(await _customersImportExportDB.GetCustomersData());

                    foreach (var item in customersData)
                    {
                        try
                        {
                            // Each stored password is decrypted with the shared ownership key.
                            // Null values are skipped.
                            if (item.DocPassword != null)
                                item.DocPassword = EncryptionHelper.DecryptString(item.DocPassword, SystemVariables.PL_EncryptKeyOwnership);
                        }
                        catch (Exception)
                        {
                            // If decryption fails, the field keeps the value read from the
                            // database, so the grid shows that stored text.
                            item.DocPassword = item.DocPassword;
                        }
                        try
                        {
                            if (item.eComPassword != null)
                                item.eComPassword = EncryptionHelper.DecryptString(item.eComPassword, SystemVariables.PL_EncryptKeyOwnership);
                        }
                        catch (Exception)
                        {
                            item.eComPassword = item.eComPassword;
                        }
                    }

                    // EvenOpenProgressStatus is raised on the UI thread. This code runs inside
                    // Task.Run, so it usually takes the Invoke branch.
                    if (System.Windows.Application.Current.Dispatcher.CheckAccess())
                    {
                        EvenOpenProgressStatus();
                    }
                    else
                    {
                        System.Windows.Application.Current.Dispatcher.Invoke(System.Windows.Threading.DispatcherPriority.Normal,
                            new Action(() => { EvenOpenProgressStatus(); }));
                    }

                    // The customers just read become the account baseline for a later ImportFile,
                    // unless a LoadFile runs before that.
                    lstOldCustomerData = customersData.ToList();
                    dtOldCustomerData = lstOldCustomerData.ToDataTable();

                    // Sends one progress text per customer, pausing about 1 ms each time. For 3
                    // customers it sends GetStatusStatic formatted with (0,3), (1,3) and (2,3).
                    for (int i = 0; i < customersData.Count; i++)
                    {
                        Thread.Sleep(1);
                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus(string.Format(SystemVariables.GetStatusStatic, i, customersData.Count()));
                        }
                    }

                    // The whole collection is swapped in once the loop ends, so the setter raises
                    // a single PropertyChanged.
                    CustomerEntities = customersData;
                });
                // Reached only when this call did the load, because the early return leaves the
                // try before this line.
                _isReturn = false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // The guard is cleared only by the call that set it.
                if (ownsLoad)
                    _isLoading = false;

                // The progress text is cleared unless this call was turned away while another load
                // was running.
                if (!_isReturn && EventUpdateProgressStatus != null)
                {
                    EventUpdateProgressStatus("");
                }
            }
        }

        /// <summary>
        /// Reads a spreadsheet, checks its headers in order and replaces the grid with its rows. It
        /// runs on the UI thread, and any error, including a missing or misplaced column, is shown
        /// in a dialog and leaves the grid as it was.
        /// </summary>
        private void LoadFile()
        {
            try
            {
                // If the helper returns null, nothing else happens.
                DataTable ExcelTable = CommonFunctions.GetDataTableFromExcel();

                if (ExcelTable != null)
                {
                    // i is the position of the current column and picks the expected header from
                    // both arrays.
                    int i = 0;
                    foreach (DataColumn col in ExcelTable.Columns)
                    {
                        try
                        {
                            // Renames the old-style header for this position if the sheet has it.
                            // The DataColumnCollection name indexer returns null for an unknown
                            // name, and the exception from setting ColumnName on null is caught,
                            // so sheets that already use display names pass through unchanged.
                            ExcelTable.Columns[_arrayFieldsOld[i]].ColumnName = _arrayFields[i];
                        }
                        catch (Exception)
                        {
                        }

                        // The header at position i must equal _arrayFields[i] exactly, so every
                        // column has to be in the right order. For example, a sheet whose first
                        // column is "Customer Name" fails at i = 0, where "Customer Number" is
                        // expected.
                        if (string.Compare(_arrayFields[i], col.ToString()) != 0)
                        {
                            // Picks a readable column name for the error message. Some names take
                            // their wording from SystemVariables, and any header with no case here
                            // is named as written in _arrayFields.
                            switch (_arrayFields[i])
                            {
                                case "Customer Number":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, SystemVariables.PL_NameCustomer + " Number"));
                                case "Customer Name":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, SystemVariables.PL_NameCustomer + " Name"));
                                case "Province":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, SystemVariables.PL_NameStateProv));
                                case "Postal":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, SystemVariables.PL_NamePostal));
                                case "Trade Disc Perc":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Trade Discount Percentage"));
                                case "IsCreditCtrl":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Credit Control"));
                                case "IsCreditHold":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Credit Hold"));
                                case "Int Rate":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Interest Rate"));
                                case "CreditLimitOverride":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Credit Limit Override"));
                                case "CreditLimitExpiryDate":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Credit Limit Expiry Date"));
                                case "PartialBackOrders":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Partial Back Orders"));
                                case "INVFormDocName":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Invoice Form Document Name"));
                                case "ORDFormDocName":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Order Form Document Name"));
                                case "IsMatrixType":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Matrix Type Flag"));
                                case "Value Based": 
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Contract Pricing"));
                                case "IsInvWorkflowNew":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Invoice Workflow: New"));
                                case "InvWorkflowDA":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Invoice Workflow: Delivery Advice"));
                                case "InvWorkflowSO":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Invoice Workflow: Sales Order"));
                                case "RSTTerminalSync":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "RST Terminal Sync"));
                                case "EmailOso":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Open SO Email"));
                                case "NA Print Method":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "National Accounts Print Method"));
                                case "DelMethodCode":
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Delivery Method Code"));
                                default:
                                    throw new ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, _arrayFields[i]));
                            }
                        }
                        // Only the first 80 columns are checked. Columns after them are not
                        // renamed or compared.
                        i++;
                        if (i == 80)
                            break;
                    }

                    // After a file is loaded, the baseline for account comparisons is the
                    // customers' accounts as stored in the database when the file was loaded.
                    dtOldCustomerData = _customersImportExportDB.GetCustomersWithAccountNumbers().ToDataTable();
                    // Rows are converted from the checked table into entities by matching column
                    // names, so the renames above decide which property each column fills.
                    _lstExcelData = CommonFunctions.ConvertTo<CustomerEntity>(ExcelTable, false, true);

                    // The spreadsheet rows replace whatever the grid held before, including rows
                    // from BindCustomers.
                    CustomerEntities = new ObservableCollection<CustomerEntity>(_lstExcelData);

                    IsVisibleCustomerEntities = true;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Saves every grid row and then handles changes to the AR and deposit accounts. Steps:
        /// confirm, read current data and default accounts, find rows whose accounts changed and
        /// fetch their balances, validate webstore email and currency, save all rows in one
        /// transaction, then optionally post balancing journals and send new customers to the tax
        /// service. It is async void, so errors only reach its own catch.
        /// </summary>
        private async void ImportFile()
        {
            // Stored accounts for all customers, read before any row is saved. The catch block
            // uses them to put accounts back.
            List<CustomerEntity> allCustomerEntities = new List<CustomerEntity>();
            // Becomes true only after the import transaction has committed and the setting allows
            // control account changes. The catch block restores accounts only when it is true.
            bool blnAllowControlAccAR = false;
            bool ownsLoad = false;
            // Set right after the balancing journals are posted, so a later failure does not undo
            // accounts that the journals already match.
            bool blnJournalsPosted = false;

            try
            {
                // A running import or BindCustomers blocks this call. An early return here leaves
                // the guard alone because ownsLoad is still false.
                if (_isLoading)
                    return;

                _isLoading = true;
                ownsLoad = true;

                // 1-based row counters. itemIndex numbers rows for the save loop and
                // itemIndexEmail numbers them in validation messages.
                int itemIndex = 0, itemIndexEmail=0;

                int insertCount = 0, updateCount = 0;

                string result = string.Empty;

                if (CustomerEntities.Count > 0)
                {
                    if (System.Windows.Forms.MessageBox.Show(SystemVariables.ImportConfirmationMessage, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
                    {
                        // Customers stored before the import. The Kenya step below treats any grid
                        // row whose number is not in this list as a new customer.
                        var customerEntities = await _customersImportExportDB.GetCustomersData();
                        ObservableCollection<CustomerEntity> TempList = new ObservableCollection<CustomerEntity>(customerEntities);

                        EvenOpenProgressStatus();
                        string importResult = string.Empty;

                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus(string.Format(SystemVariables.ImportStatusStatic, CustomerEntities.Count()));
                        }

                        // Baseline accounts from the last BindCustomers or LoadFile, turned back
                        // into entities for comparison.
                        List<CustomerEntity> _lstOldData = CommonFunctions.ConvertTo<CustomerEntity>(dtOldCustomerData, false, false);

                        allCustomerEntities = _customersImportExportDB.GetCustomersWithAccountNumbers();
                        // Item1 is the default AR account and Item2 is the default deposit
                        // account. Both are used throughout as the "unchanged" values.
                        Tuple<string, string> tupleDefaultAccounts = _customersImportExportDB.GetDefaultAccountsForARDeposit();

                        List<CustomerEntity> fromCustomersAccounts = new List<CustomerEntity>();
                        List<CustomerEntity> toCustomerAccounts = new List<CustomerEntity>();

                        // Grid rows with at least one non-default account. These are the customers
                        // whose balances may need to move between accounts.
                        toCustomerAccounts = CustomerEntities.Where(customer => customer.ARAccount != tupleDefaultAccounts.Item1 || customer.DepositAccount != tupleDefaultAccounts.Item2).ToList();
                        // Baseline customers that held a non-default account before this import.
                        List<CustomerEntity> changedOldData = _lstOldData.Where(x => x.ARAccount != tupleDefaultAccounts.Item1 || x.DepositAccount != tupleDefaultAccounts.Item2).ToList();

                        // Adds the grid row for every baseline customer that had non-default
                        // accounts. This catches customers being moved back to the defaults.
                        // Distinct keeps a customer that is in both lists only once in
                        // toCustomerAccounts.
                        changedOldData = CustomerEntities.Join(changedOldData,
                            cust => cust.CustomerNumber,
                            old => old.CustomerNumber,
                            (cust, old) => cust).ToList();

                        // Distinct compares the entity instances. The join returns grid row
                        // objects, so a row already in the list is not added twice.
                        toCustomerAccounts = toCustomerAccounts.Concat(changedOldData).Distinct().ToList();

                        // Reads the stored AR and deposit accounts for just these customers. These
                        // are the "from" side of any balancing journal and the values used to
                        // revert if the user declines.
                        fromCustomersAccounts = _customersImportExportDB.GetCustomersWithAccountNumbers(toCustomerAccounts.Select(x => x.CustomerNumber).ToArray());

                        var currencyEntities = new ObservableCollection<CurrencyEntity>(await _currencydb.GetCurrencyList());

                        // For each candidate, fetches a balance and journal date only for the
                        // account that differs from the stored one. A customer with no stored
                        // record compares against an empty string, so any account it has counts as
                        // changed.
                        for (int i = 0; i < toCustomerAccounts.Count; i++)
                        {
                            string oldARAccount = string.Empty;
                            if (fromCustomersAccounts != null && fromCustomersAccounts.Count > 0)
                            {
                                if (fromCustomersAccounts.FirstOrDefault(x => x.CustomerNumber == toCustomerAccounts[i].CustomerNumber) != null)
                                {
                                    oldARAccount = fromCustomersAccounts.FirstOrDefault(x => x.CustomerNumber == toCustomerAccounts[i].CustomerNumber).ARAccount;
                                }
                            }

                            if (toCustomerAccounts[i].ARAccount != oldARAccount)
                            {
                                // Reads the amount owed on the AR side. The journal date falls
                                // back to now when the lookup returns null.
                                toCustomerAccounts[i].ARAccountBalance = _customersImportExportDB.GetCustomerDueBalance(toCustomerAccounts[i].CustomerNumber, Convert.ToInt32(LinkedAccountPickerType.ARAccountPicker));
                                toCustomerAccounts[i].ARJournalDate = _customersImportExportDB.GetCustomerJournalDate(toCustomerAccounts[i].CustomerNumber, Convert.ToInt32(LinkedAccountPickerType.ARAccountPicker)) ?? DateTime.Now;
                            }

                            string oldDepositAccount = string.Empty;
                            if (fromCustomersAccounts != null && fromCustomersAccounts.Count > 0)
                            {
                                if (fromCustomersAccounts.FirstOrDefault(x => x.CustomerNumber == toCustomerAccounts[i].CustomerNumber) != null)
                                {
                                    oldDepositAccount = fromCustomersAccounts.FirstOrDefault(x => x.CustomerNumber == toCustomerAccounts[i].CustomerNumber).DepositAccount;
                                }
                            }

                            if (toCustomerAccounts[i].DepositAccount != oldDepositAccount)
                            {
                                // Same lookup for the deposit side, using the deposit picker type.
                                toCustomerAccounts[i].DepositAccountBalance = _customersImportExportDB.GetCustomerDueBalance(toCustomerAccounts[i].CustomerNumber, Convert.ToInt32(LinkedAccountPickerType.CustomerDepositPicker));
                                toCustomerAccounts[i].DepositJournalDate = _customersImportExportDB.GetCustomerJournalDate(toCustomerAccounts[i].CustomerNumber, Convert.ToInt32(LinkedAccountPickerType.CustomerDepositPicker)) ?? DateTime.Now;
                            }
                        }

                        //Check Webstore Email Id when IsSynctwebstore is true
                        foreach (CustomerEntity item in CustomerEntities)
                        {
                            // Counted before the checks, so the first row is reported as row 1.
                            itemIndexEmail++;
                            // A row marked for webstore sync must have a non-blank email in valid
                            // form. The first failing row stops the import before anything is
                            // saved.
                            if (item.IsSynctwebstore == true)
                            {
                                if (string.IsNullOrWhiteSpace(item.WebstoreEmail))
                                {
                                    if (EventUpdateProgressStatus != null)
                                    {
                                        EventUpdateProgressStatus("");
                                    }

                                    System.Windows.Forms.MessageBox.Show("Please enter Webstore Email on row:" + itemIndexEmail, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                                    return;
                                }
                                else if (!string.IsNullOrWhiteSpace(item.WebstoreEmail) && !CommonFunctions.IsValidEmail(item.WebstoreEmail))
                                {
                                    if (EventUpdateProgressStatus != null)
                                    {
                                        EventUpdateProgressStatus("");
                                    }
                                    System.Windows.Forms.MessageBox.Show("Please enter valid Webstore Email on row:" + itemIndexEmail, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                                    return;
                                }
                            }

                            // Every row's currency code must exist in the currency list, whether
                            // or not it syncs to the webstore. A failure stops the import before
                            // saving.
                            if (currencyEntities.Where(x => x.CurrencyCode == item.Currency).Count() <= 0)
                            {
                                if (EventUpdateProgressStatus != null)
                                {
                                    EventUpdateProgressStatus("");
                                }
                                System.Windows.Forms.MessageBox.Show("Please enter valid Currency on row: " + itemIndexEmail, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                                return;
                            }
                        }

                        await Task.Run(async () =>
                        {
                            // One ambient transaction covers all rows, with a 15 minute timeout.
                            // Async flow is enabled so the transaction stays active across each
                            // await inside the loop.
                            using (var scope = new TransactionScope(TransactionScopeOption.Required, new TimeSpan(0, 15, 0), TransactionScopeAsyncFlowOption.Enabled))
                            {
                                foreach (CustomerEntity item in CustomerEntities)
                                {
                                    itemIndex++;
                                    // Each call returns a status string. The row number is passed
                                    // so the data layer can refer to it.
                                    importResult = await _customersImportExportDB.ImportCustomers(item, SystemVariables.PL_HomeCurrencyCode, itemIndex);

                                    if (EventUpdateProgressStatus != null)
                                    {
                                        EventUpdateProgressStatus(string.Format(SystemVariables.ImportStatus, itemIndex, CustomerEntities.Count));
                                    }

                                    // The first result containing "Error" stops the loop. Rows
                                    // after it are not attempted.
                                    if (importResult.Contains("Error"))
                                        break;

                                    // The text starting two characters after the first colon
                                    // decides the count. For example, "Saved: 1" gives "1" and
                                    // counts as an insert, and any other value counts as an
                                    // update.
                                    if (importResult.Substring(importResult.IndexOf(":") + 2) == "1")
                                        insertCount++;
                                    else
                                        updateCount++;

                                    result = "Success: " + updateCount + ", " + insertCount;
                                }

                                // Complete is skipped after an error, so disposing the scope rolls
                                // back every row saved in this run.
                                if (!importResult.Contains("Error"))
                                {
                                    scope.Complete();
                                }
                            }
                        });

                        // Surrounding double quotes are removed before the error text is parsed.
                        importResult = importResult.TrimStart('"');
                        importResult = importResult.TrimEnd('"');

                        if (importResult.ToLower().Contains("error"))
                        {
                            if (EventUpdateProgressStatus != null)
                            {
                                EventUpdateProgressStatus("");
                            }

                            // The error number is the text between the first space and the first
                            // colon. For "Error 12: bad", that is Substring(6, 2) = "12", and
                            // errorMessage becomes " bad". If the text is not a number, Convert
                            // throws and the catch block handles it.
                            var errorMessageNumber = Convert.ToInt16(importResult.Substring(importResult.ToLower().IndexOf(' ') + 1, importResult.IndexOf(':') - importResult.IndexOf(' ') - 1));
                            var errorMessage = importResult.Substring(importResult.IndexOf(':') + 1);

                            // Only these two numbers show a specific message. Any other error
                            // shows the returned error text.
                            if (errorMessageNumber == 547)
                            {
                                System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ImportVendError547, errorMessage), SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                            }
                            else if (errorMessageNumber == 8152)
                            {
                                System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ImportError8152, errorMessage), SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                            }
                            else
                            {
                                System.Windows.Forms.MessageBox.Show(importResult, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                            }

                            // Returns after the rollback without touching accounts.
                            // blnAllowControlAccAR is still false, so the catch restore cannot run
                            // for this path.
                            return;
                        }

                        // This setting decides whether changed accounts are balanced with journals
                        // and flagged. When it is false, the saved accounts are left as they are.
                        blnAllowControlAccAR = _customersImportExportDB.IsAllowControlAccAR();

                        if (blnAllowControlAccAR)
                        {
                            // Blank baseline accounts are treated as the defaults, so a customer
                            // that went from blank to default is not seen as changed.
                            for (int i = 0; i < _lstOldData.Count; i++)
                            {
                                if (string.IsNullOrWhiteSpace(_lstOldData[i].ARAccount))
                                {
                                    _lstOldData[i].ARAccount = tupleDefaultAccounts.Item1;
                                }

                                if (string.IsNullOrWhiteSpace(_lstOldData[i].DepositAccount))
                                {
                                    _lstOldData[i].DepositAccount = tupleDefaultAccounts.Item2;
                                }
                            }

                            // Grid rows that now hold a non-default account.
                            var updatedListForAccounts = CustomerEntities.Where(customer => customer.ARAccount != tupleDefaultAccounts.Item1 || customer.DepositAccount != tupleDefaultAccounts.Item2).ToList();

                            // Grid rows whose AR or deposit account differs from the baseline
                            // record with the same customer number.
                            var oldListForAccounts = CustomerEntities.Join(_lstOldData,
                                updatedCustomer => updatedCustomer.CustomerNumber,
                                oldCustomer => oldCustomer.CustomerNumber,
                                (updatedCustomer, oldCustomer) => new { updatedCustomer, oldCustomer }).Where(a => a.updatedCustomer.ARAccount != a.oldCustomer.ARAccount || a.updatedCustomer.DepositAccount != a.oldCustomer.DepositAccount)
                                .Select(a => a.updatedCustomer).ToList();

                            // Baseline records for those same changed customers, passed with the
                            // other two lists to UpdateAccountsFlags.
                            var diffListForAccounts = _lstOldData.Join(oldListForAccounts, oldCustomer => oldCustomer.CustomerNumber, updatedCustomer =>
                            updatedCustomer.CustomerNumber, (oldCustomer, updatedCustomer) => oldCustomer).ToList();

                            // Nothing is prompted or flagged when none of the three lists has
                            // entries.
                            if (updatedListForAccounts.Count != 0 || oldListForAccounts.Count != 0 || diffListForAccounts.Count != 0)
                            {
                                string msgAR = string.Empty;
                                // The message depends on the signs of the total balances. For
                                // example, an AR total of 500 and a deposit total of 0 gives the
                                // AR-only text. Two zero totals give no message and skip the
                                // prompt. Any negative total falls to the final generic text.
                                if (toCustomerAccounts.Sum(x => x.ARAccountBalance) > 0 && toCustomerAccounts.Sum(y => y.DepositAccountBalance) > 0)
                                {
                                    msgAR = "Please be advised that some of the AR Accounts and Deposit Accounts have changed for specific Customers. In order to Balance the General Ledger, a Journal Entry will be Processed." + Environment.NewLine + Environment.NewLine + SystemVariables.PL_MessageDisplay;
                                }
                                else if (toCustomerAccounts.Sum(x => x.ARAccountBalance) > 0 && toCustomerAccounts.Sum(y => y.DepositAccountBalance) == 0)
                                {
                                    msgAR = "Please be advised that some of the AR Accounts have changed for specific Customers. In order to Balance the General Ledger, a Journal Entry will be Processed." + Environment.NewLine + Environment.NewLine + SystemVariables.PL_MessageDisplay;
                                }
                                else if (toCustomerAccounts.Sum(x => x.ARAccountBalance) == 0 && toCustomerAccounts.Sum(y => y.DepositAccountBalance) > 0)
                                {
                                    msgAR = "Please be advised that some of the Deposit Accounts have changed for specific Customers. In order to Balance the General Ledger, a Journal Entry will be Processed." + Environment.NewLine + Environment.NewLine + SystemVariables.PL_MessageDisplay;
                                }
                                else if (toCustomerAccounts.Sum(x => x.ARAccountBalance) == 0 && toCustomerAccounts.Sum(y => y.DepositAccountBalance) == 0)
                                {
                                    msgAR = string.Empty;
                                }
                                else
                                {
                                    msgAR = "Please be advised that some of the AR Accounts and/or Deposit Accounts have changed for specific Customers. In order to Balance the General Ledger, a Journal Entry will be Processed." + Environment.NewLine + Environment.NewLine + SystemVariables.PL_MessageDisplay;
                                }

                                // When there is nothing to move, the flags are updated without
                                // asking the user.
                                if (!string.IsNullOrWhiteSpace(msgAR))
                                {
                                    if (System.Windows.Forms.MessageBox.Show(msgAR, SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
                                    {
                                        // Select with ToList forces the lambda to run, stamping
                                        // the home currency and user name on every entity before
                                        // the journal call reads them.
                                        toCustomerAccounts.Select(c => { c.PL_HomeCurrencyCode = SystemVariables.PL_HomeCurrencyCode; return c; }).ToList();
                                        toCustomerAccounts.Select(c => { c.CurrentUser = CommonProperties.PL_oCurrentUser.UserName; return c; }).ToList();

                                        // Posts journals that move each customer's balance from
                                        // the stored accounts to the new ones. The flag is set
                                        // right after, so a failure in the flag updates below does
                                        // not revert these accounts.
                                        _customersImportExportDB.CreateJournalEntriesToBalanceAccounts(toCustomerAccounts, fromCustomersAccounts);
                                        blnJournalsPosted = true;
                                        _customersImportExportDB.UpdateAccountsFlags(updatedListForAccounts, oldListForAccounts, diffListForAccounts);
                                        _customersImportExportDB.CheckARDepositFlagUpdatedCorrectly(tupleDefaultAccounts.Item1, tupleDefaultAccounts.Item2);
                                    }
                                    else
                                    {
                                        // When the user declines, the stored accounts are put back
                                        // to the values read before the import. The grid rows are
                                        // then changed to match, so the screen shows what is
                                        // stored.
                                        _customersImportExportDB.SetCustomersAccountsToDefaultAccounts(fromCustomersAccounts);

                                        for (int i = 0; i < fromCustomersAccounts.Count; i++)
                                        {
                                            // Looks up each customer by number in the grid and
                                            // copies back both accounts.
                                            CustomerEntities.Where(x => x.CustomerNumber == fromCustomersAccounts[i].CustomerNumber).ToList().ForEach(x => x.ARAccount = fromCustomersAccounts[i].ARAccount);
                                            CustomerEntities.Where(y => y.CustomerNumber == fromCustomersAccounts[i].CustomerNumber).ToList().ForEach(y => y.DepositAccount = fromCustomersAccounts[i].DepositAccount);
                                        }
                                    }
                                }
                                else
                                {
                                    _customersImportExportDB.UpdateAccountsFlags(updatedListForAccounts, oldListForAccounts, diffListForAccounts);
                                    _customersImportExportDB.CheckARDepositFlagUpdatedCorrectly(tupleDefaultAccounts.Item1, tupleDefaultAccounts.Item2);
                                }
                            }
                        }

                        #region API Call for Kenya ESD
                        // Runs only when the options enable the tax device for Kenya. It sends
                        // each newly created customer, one request per customer.
                        if (DefaultOptions.IsESDEnabled == true)
                        {
                            if (DefaultOptions.ESDCountry == CountryTeleCodesEnum.Kenya.ToString())
                            {
                                KenyaTaxHelper keyantaxHelper = new KenyaTaxHelper();

                                foreach (var cust in CustomerEntities)
                                {
                                    // A customer counts as new when its customer number was not in
                                    // the pre-import list.
                                    if (!TempList.Where(x => x.CustomerNumber == cust.CustomerNumber).Any())
                                    {
                                        KenyaSendCustomerRequestEntity itemCust = new KenyaSendCustomerRequestEntity();

                                        itemCust.custNo = cust.CustomerNumber;

                                        itemCust.custNm = cust.CustomerName;
                                        itemCust.custTin = cust.KenyaCustPin;
                                        // The address is street 1, street 2 and city joined with
                                        // single spaces. Blank parts still leave their spaces.
                                        itemCust.adrs = cust.Street1 + " " + cust.Street2 + " " + cust.City;
                                        itemCust.telNo = cust.Phone;
                                        itemCust.email = cust.Email;
                                        itemCust.faxNo = cust.Fax;
                                        // The active flag, remark and the registering and
                                        // modifying user fields are fixed values, not taken from
                                        // the row.
                                        itemCust.useYn = "Y";
                                        itemCust.remark = "Admin";
                                        itemCust.regrNm = "Admin";
                                        itemCust.regrId = "Admin";
                                        itemCust.modrNm = "Admin";
                                        itemCust.modrId = "Admin";
                                        keyantaxHelper.KenyaSendCustomerDetails(itemCust);
                                    }
                                }
                            }
                        }
                        #endregion

                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus("");
                        }

                        // Summary built from the counts from the save loop: updates first, then
                        // inserts.
                        System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ImportCount, updateCount, insertCount), SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                    }
                }
            }
            catch (Exception ex)
            {
                // Restores every customer's accounts from the pre-import snapshot when balancing
                // is allowed and no journals were posted. The non-short-circuit & evaluates all
                // conditions.
                if (CustomerEntities.Count > 0 & blnAllowControlAccAR & !blnJournalsPosted)
                {
                    // Puts back the accounts read at the start. This applies only to failures
                    // after the import committed and the setting allowed account changes, and
                    // before journals were posted.
                    _customersImportExportDB.UpdateCustomersAccounts(allCustomerEntities);
                }

                if (EventUpdateProgressStatus != null)
                {
                    EventUpdateProgressStatus("");
                }

                // Shows the exception to the user. An async void method would otherwise let it
                // escape to the dispatcher.
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // Clears the guard only if this call set it, including when validation returned
                // early.
                if (ownsLoad)
                    _isLoading = false;
            }
        }

        /// <summary>
        /// Removes the selected row from the grid only. Nothing is deleted from the database, but
        /// ImportFile will no longer save that row.
        /// </summary>
        private void RemoveItem()
        {
            if (SelectedCustomerEntity != null)
            {
                CustomerEntities.Remove(SelectedCustomerEntity);
            }
        }

    }
}
