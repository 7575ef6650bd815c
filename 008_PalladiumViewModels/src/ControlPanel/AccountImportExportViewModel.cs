/*
 * Loads general ledger accounts into one grid collection, either from the database or from an
 * Excel sheet, marks each row with a validation status, and imports the rows back through the
 * AccountImportExportDB repository. BindAccounts and LoadFile replace AccountEntitiesTemp and then
 * run GLValidationCheck, which writes a status string into each entity's LoadSuccess. ImportFile
 * later reads that status to choose which rows to send inside one transaction. The view supplies
 * progress display and grid-column behaviour through the events declared here, several of which
 * are raised without a null check. A shared _isLoading flag stops BindAccounts and ImportFile from
 * running at the same time.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Text.RegularExpressions;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Shapes;
using System.Transactions;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Ioc;
using GalaSoft.MvvmLight.Messaging;
using GalaSoft.MvvmLight.Views;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using Palladium.Reports;
using Palladium.ViewModels.HelperClasses;
using Palladium.CustomControls;
using Palladium.Report.CS;

namespace Palladium.ViewModels.ControlPanel
{
    /// <summary>
    /// Every bindable property raises change notification through RaisePropertyChanged with a
    /// lambda, so renaming a property keeps its notification in step with the name.
    /// </summary>
    public class AccountImportExportViewModel : BaseViewModel
    {
        /// <summary>
        /// The constructor wires each command to one handler below with no CanExecute predicate, so
        /// the commands are always enabled and each handler guards itself at run time.
        /// </summary>
        public RelayCommand GetAccountsCommand { get; set; }
        public RelayCommand LoadFileCommand { get; set; }
        public RelayCommand ImportFileCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand CellValueChangedCommand { get; set; }

        /// <summary>
        /// Repository behind every database call here: the account list, financial months, account
        /// classes, the GL segment format and the per-row import.
        /// </summary>
        private AccountImportExportDB _accountImpExpDb;
        /// <summary>
        /// The collection the grid binds to. BindAccounts and LoadFile replace it as a whole,
        /// RemoveItem removes single rows, and GLValidationCheck writes LoadSuccess on each entity
        /// in place.
        /// </summary>
        private ObservableCollection<AccountImportExportEntity> _accountEntitiesTemp = new ObservableCollection<AccountImportExportEntity>();
        /// <summary>
        /// Bound to the grid's selected row; RemoveItem removes this exact instance from
        /// AccountEntitiesTemp.
        /// </summary>
        private AccountImportExportEntity _selectedAccount = new AccountImportExportEntity();
        private ObservableCollection<GLSegmentEntity> _glSegmentSetupEntities = new ObservableCollection<GLSegmentEntity>();

        /// <summary>
        /// Backing values for the Period1 to Period12 properties, each starting as an empty string.
        /// </summary>
        private string _strPeriod1 = string.Empty,_strPeriod2 = string.Empty,_strPeriod3 = string.Empty,_strPeriod4 = string.Empty,_strPeriod5 = string.Empty,_strPeriod6 = string.Empty,_strPeriod7 = string.Empty;
        private string _strPeriod8 = string.Empty,_strPeriod9 = string.Empty,_strPeriod10 = string.Empty,_strPeriod11 = string.Empty,_strPeriod12 = string.Empty;
        private HelperClasses.AcctLegend _accountLegend;

        private List<GLSegmentEntity> _lstSegmentFormat = new List<GLSegmentEntity>();
        private bool _isVisibleAccountEntities;
        /// <summary>
        /// Entities built from the last Excel file. LoadFile resets it before reading, so if a load
        /// fails part way this list is empty or partial while the grid keeps its earlier rows.
        /// </summary>
        private List<AccountImportExportEntity> _lstExcelData = new List<AccountImportExportEntity>();
        /// <summary>
        /// Expected sheet headers in their required order, 25 names: index 0 is the GL number, 1 to
        /// 4 description, type, group code and class, 5 to 16 the twelve months, 17 to 22 the six
        /// free fields, 23 the inactive flag and 24 Status. LoadFile compares the sheet column at
        /// each index with the name at the same index, so the column order in the file must match
        /// this array.
        /// </summary>
        private string[] _arrayFields = new string[] { "GL Number", "Description", "Account Type", "Group Code", "Account Class", "January","February","March","April","May", "June",
                                                        "July","August","September","October","November","December",
                                                        "Field1","Field2","Field3","Field4", "Field5","Field6", "IsInactive","Status"};

        /// <summary>
        /// Alternative header names, index for index with _arrayFields. A sheet that uses these
        /// names is still accepted, because LoadFile renames each such column to the matching entry
        /// of _arrayFields before it compares headers.
        /// </summary>
        private string[] _arrayFieldsOld = new string[] { "intGLNumber", "strDesc", "intAccType", "intGroupCode", "intAccClass","Period1", "Period2", "Period3", "Period4", "Period5", "Period6","Period7","Period8","Period9","Period10","Period11","Period12",
                                                        "strField1","strField2","strField3","strField4","strField5","strField6","bitInactive","Status"};

        /// <summary>
        /// _isLoading marks a BindAccounts or ImportFile run in progress. _isReturn records that
        /// BindAccounts was skipped because of that flag, so the skipped call's finally block
        /// leaves the running load's progress text alone.
        /// </summary>
        private bool _isLoading, _isReturn;

        # region Show Status Section
        private bool _isVisible { get; set; }
        /// <summary>
        /// BindAccounts sets this at its start and GLValidationCheck sets it when it finishes.
        /// ImportFile reads it to decide between sending only rows whose LoadSuccess equals the
        /// success message and sending every row. No code here sets it back to false, so after the
        /// first load or validation the import is always filtered by status.
        /// </summary>
        public bool ShowStatus
        {
            get { return _isVisible; }
            set
            {
                _isVisible = value;
                RaisePropertyChanged(() => ShowStatus);
            }
        }

       

        public ObservableCollection<AccountImportExportEntity> AccountEntitiesTemp
        {
            get { return _accountEntitiesTemp; }
            set
            {
                _accountEntitiesTemp = value;
                RaisePropertyChanged(() => AccountEntitiesTemp);
            }
        }

        public AccountImportExportEntity SelectedAccountEntity
        {
            get { return _selectedAccount; }
            set
            {
                _selectedAccount = value;
                RaisePropertyChanged(() => SelectedAccountEntity);
            }
        }

        /// <summary>
        /// Both loaders set this to true to show the grid.
        /// </summary>
        public bool IsVisibleAccountEntities
        {
            get { return _isVisibleAccountEntities; }
            set
            {
                _isVisibleAccountEntities = value;
                RaisePropertyChanged(() => IsVisibleAccountEntities);
            }
        }
        public string Period1
        {
            get { return _strPeriod1; }
            set
            {
                _strPeriod1 = value;
                RaisePropertyChanged(() => Period1);
            }
        }
        public string Period2
        {
            get { return _strPeriod2; }
            set
            {
                _strPeriod2 = value;
                RaisePropertyChanged(() => Period2);
            }
        }
        public string Period3
        {
            get { return _strPeriod3; }
            set
            {
                _strPeriod3 = value;
                RaisePropertyChanged(() => Period3);
            }
        }
        public string Period4
        {
            get { return _strPeriod4; }
            set
            {
                _strPeriod4 = value;
                RaisePropertyChanged(() => Period4);
            }
        }
        public string Period5
        {
            get { return _strPeriod5; }
            set
            {
                _strPeriod5 = value;
                RaisePropertyChanged(() => Period5);
            }
        }
        public string Period6
        {
            get { return _strPeriod6; }
            set
            {
                _strPeriod6 = value;
                RaisePropertyChanged(() => Period6);
            }
        }
        public string Period7
        {
            get { return _strPeriod7; }
            set
            {
                _strPeriod7 = value;
                RaisePropertyChanged(() => Period7);
            }
        }
        public string Period8
        {
            get { return _strPeriod8; }
            set
            {
                _strPeriod8 = value;
                RaisePropertyChanged(() => Period8);
            }
        }
        public string Period9
        {
            get { return _strPeriod9; }
            set
            {
                _strPeriod9 = value;
                RaisePropertyChanged(() => Period9);
            }
        }
        public string Period10
        {
            get { return _strPeriod10; }
            set
            {
                _strPeriod10 = value;
                RaisePropertyChanged(() => Period10);
            }
        }
        public string Period11
        {
            get { return _strPeriod11; }
            set
            {
                _strPeriod11 = value;
                RaisePropertyChanged(() => Period11);
            }
        }
        public string Period12
        {
            get { return _strPeriod12; }
            set
            {
                _strPeriod12 = value;
                RaisePropertyChanged(() => Period12);
            }
        }

        #endregion

        /// <summary>
        /// Hooks the view supplies: updating the progress text, opening the progress display, and
        /// setting, reading and resetting the grid's budget columns.
        /// </summary>
        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;
        public event DlgtOpenProgressStatus EvenOpentProgressStatus;
        public event DlgtSetGridColsForBudget EvenSetGridColsForBudget;
        public event DlgtGetGridColsForBudget EvenGetGridColsForBudget;
        public event DlgtResetGridColsForBudget EvenResetGridColsForBudget;
        public delegate void DlgtOpenProgressStatusUpdate(string i);
        public delegate void DlgtOpenProgressStatus();
        public delegate void DlgtSetGridColsForBudget();
        /// <summary>
        /// Returns the grid's month and field columns as name/number pairs; ImportFile passes this
        /// list unchanged to ImportAccounts for every row.
        /// </summary>
        public delegate List<Tuple<string, int>> DlgtGetGridColsForBudget();
        public delegate void DlgtResetGridColsForBudget();

        #region Constructor
        /// <summary>
        /// Creates its own repository and binds each command to its handler. The view subscribes to
        /// the events afterwards, and must do so before any command fires.
        /// </summary>
        public AccountImportExportViewModel()
        {
            _accountImpExpDb = new AccountImportExportDB();

            GetAccountsCommand = new RelayCommand(BindAccounts);
            LoadFileCommand = new RelayCommand(LoadFile);
            ImportFileCommand = new RelayCommand(ImportFile);
            DeleteCommand = new RelayCommand(RemoveItem);
            CellValueChangedCommand = new RelayCommand(CellValueChanged);
        }
        #endregion

        #region Method

        /// <summary>
        /// Loads the current accounts from the database into the grid, reports per-row progress,
        /// then validates every row. It returns at once when another load or import holds
        /// _isLoading; ownsLoad ensures that only the run which set the flag clears it in finally.
        /// Because this method is async void, exceptions cannot reach the caller, so every failure
        /// is shown through ErrorDialog here.
        /// </summary>
        private async void BindAccounts()
        {
            bool ownsLoad = false;
            try
            {
                if (_isLoading)
                {
                    _isReturn = true;
                    return;
                }
                _isLoading = true;
                ownsLoad = true;
                IsVisibleAccountEntities = true;
                ShowStatus = true;

                // Lets the view set up its budget columns before rows arrive. It is raised without
                // a null check, so an unsubscribed event throws and ends in the catch below.
                EvenSetGridColsForBudget();


                // The fetch, the progress loop and validation run on a worker thread. Task.Run
                // unwraps the async lambda, so this await, and with it the finally block, waits
                // until the validation inside has finished.
                await Task.Run(async () =>
                {

                    var repAccount = await _accountImpExpDb.GetAccountList();


                    // Snapshot of the first fetch. It is what the grid finally shows and what the
                    // progress total is counted from.
                    ObservableCollection<AccountImportExportEntity> TempList = new ObservableCollection<AccountImportExportEntity>(repAccount);
                    // The progress display is view code, so it is opened on the dispatcher thread:
                    // directly when the code is already there, otherwise through a synchronous
                    // Invoke.
                    if (Application.Current.Dispatcher.CheckAccess())
                        EvenOpentProgressStatus();
                    else
                        Application.Current.Dispatcher.Invoke(System.Windows.Threading.DispatcherPriority.Normal, new Action(() =>
                        {
                            EvenOpentProgressStatus();
                        }));

                    repAccount = await _accountImpExpDb.GetAccountList();
                    AccountEntitiesTemp = new ObservableCollection<AccountImportExportEntity>(repAccount);

                    _accountImpExpDb.GetFinancialMonths().Split(',');

                    for (int i = 0; i < AccountEntitiesTemp.Count; i++)
                    {
                        System.Threading.Thread.Sleep(1);
                        if (EventUpdateProgressStatus != null)
                        {
                            // The arguments are the zero-based row index and the snapshot's total,
                            // so for 3 rows the messages carry (0,3), (1,3) and (2,3).
                            EventUpdateProgressStatus(string.Format(SystemVariables.GetStatusStaticForAccounts, i, TempList.Count()));
                        }
                    }

                    // Puts the first snapshot back into the grid before validation, so validation
                    // marks the rows the grid keeps.
                    AccountEntitiesTemp = TempList;
                    //GL Validation check on Load
                    await GLValidationCheck();
                });

                // Reached only on normal completion; clearing the flag lets finally wipe the
                // progress text.
                _isReturn = false;
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
            finally
            {
                // Only the run that took the busy flag releases it. A call that returned early
                // leaves another run's flag in place.
                if (ownsLoad)
                    _isLoading = false;
                // A skipped call leaves the running load's progress text untouched.
                if (!_isReturn)
                {
                    if (EventUpdateProgressStatus != null)
                    {
                        EventUpdateProgressStatus("");
                    }
                }
            }
        }

        /// <summary>
        /// Reads an Excel sheet into a DataTable, checks its headers against _arrayFields, drops
        /// blank rows and rows with an '=' or letters in numeric columns, converts the rest into
        /// entities and validates them. LoadFile does not check _isLoading. Every failure,
        /// including conversion errors in a single cell, ends the whole load in the error dialog,
        /// and the grid keeps its earlier rows.
        /// </summary>
        public async void LoadFile()
        {
            try
            {
                IsVisibleAccountEntities = true;

                // Asks the view to reset its budget columns before file rows are shown.
                EvenResetGridColsForBudget();

                DataTable dt = CommonFunctions.GetDataTableFromExcel();

                _lstExcelData = new List<AccountImportExportEntity>();

                // A null table skips all processing and leaves the grid as it was.
                if (dt != null)
                {
                    int i = 0;

                    // Walks the sheet's columns in order, at most 25. For each index it first
                    // tries to rename an old-style header to the new name, then requires the
                    // column at that index to carry exactly the expected name. Example: a third
                    // header 'intAccType' is renamed to 'Account Type' and passes; a third header
                    // 'Type' fails with a missing-column message naming 'Account Type'.
                    foreach (DataColumn col in dt.Columns)
                    {
                        try
                        {
                            // Looks the old name up anywhere in the sheet, not only at index i.
                            // When it is absent, the indexer returns null and the resulting
                            // exception is swallowed, so a sheet that already uses the new names
                            // goes straight on to the check below.
                            dt.Columns[_arrayFieldsOld[i]].ColumnName = _arrayFields[i];
                        }
                        catch (Exception)
                        { 
                        
                        }

                        if (string.Compare((string)_arrayFields[i], col.ToString()) != 0)
                        {
                            // The GL column is reported to the user as 'Account Number' rather
                            // than by its header name.
                            if ((string)_arrayFields[i] == "GL Number")
                                throw new ImportArgumentException(string.Format(Palladium.Common.Shared.ExceptionMessage.MissingExcelColMessage, "Account Number"));
                            else
                                throw new ImportArgumentException(string.Format(Palladium.Common.Shared.ExceptionMessage.MissingExcelColMessage, _arrayFields[i]));
                        }

                        // Stops after 25 headers, the length of both name arrays, so neither array
                        // is indexed past its end and any further columns are not checked.
                        if (++i == 25)
                            break;

                    }


                    // Keeps a row when at least one cell is neither DBNull nor a blank string, so
                    // rows of only empty cells are dropped. CopyToDataTable throws when no row is
                    // left, which ends in the catch with an error dialog.
                    dt = dt.Rows.Cast<DataRow>().Where(
                    row => !row.ItemArray.All(field =>
                    field is System.DBNull || string.IsNullOrWhiteSpace(field as string))).CopyToDataTable();

                    // Turns nulls in the first 24 columns, everything before Status, into empty
                    // strings, so the Field<string> and Contains calls below do not meet a null.
                    foreach (DataRow blankRow in dt.Rows)
                        for (int c = 0; c < 24; c++)
                            if (blankRow.IsNull(c))
                                blankRow[c] = string.Empty;


                    // Collects the rows to reject: any row with an '=' in one of its first 24
                    // cells, or any letter in the Account Type, Group Code, Account Class or month
                    // columns (indexes 2 to 16). Example: a January cell of '12a' or an Account
                    // Type of 'X' drops the whole row, while a Description containing letters is
                    // fine. Rejected rows are dropped without any message to the user.
                    List<DataRow> listRows = dt.AsEnumerable().Where(row =>
                                        row.Field<string>(0).Contains("=") ||
                                        row.Field<string>(1).Contains("=") ||
                                        row.Field<string>(2).Contains("=") ||
                                        row.Field<string>(3).Contains("=") ||
                                        row.Field<string>(4).Contains("=") ||
                                        row.Field<string>(5).Contains("=") ||
                                        row.Field<string>(6).Contains("=") ||
                                        row.Field<string>(7).Contains("=") ||
                                        row.Field<string>(8).Contains("=") ||
                                        row.Field<string>(9).Contains("=") ||
                                        row.Field<string>(10).Contains("=") ||
                                        row.Field<string>(11).Contains("=") ||
                                        row.Field<string>(12).Contains("=") ||
                                        row.Field<string>(13).Contains("=") ||
                                        row.Field<string>(14).Contains("=") ||
                                        row.Field<string>(15).Contains("=") ||
                                        row.Field<string>(16).Contains("=") ||
                                        row.Field<string>(17).Contains("=") ||
                                        row.Field<string>(18).Contains("=") ||
                                        row.Field<string>(19).Contains("=") ||
                                        row.Field<string>(20).Contains("=") ||
                                        row.Field<string>(21).Contains("=") ||
                                        row.Field<string>(22).Contains("=") ||
                                        row.Field<string>(23).Contains("=") ||

                                        Regex.Matches(row.Field<string>(2).ToString(), @"[a-zA-Z]").Count > 0 ||
                                        Regex.Matches(row.Field<string>(3).ToString(), @"[a-zA-Z]").Count > 0 ||
                                        Regex.Matches(row.Field<string>(4).ToString(), @"[a-zA-Z]").Count > 0 ||

                                        Regex.Matches(row.Field<string>(5).ToString(), @"[a-zA-Z]").Count > 0 ||
                                        Regex.Matches(row.Field<string>(6).ToString(), @"[a-zA-Z]").Count > 0 ||
                                        Regex.Matches(row.Field<string>(7).ToString(), @"[a-zA-Z]").Count > 0 ||
                                        Regex.Matches(row.Field<string>(8).ToString(), @"[a-zA-Z]").Count > 0 ||
                                        Regex.Matches(row.Field<string>(9).ToString(), @"[a-zA-Z]").Count > 0 ||
                                        Regex.Matches(row.Field<string>(10).ToString(), @"[a-zA-Z]").Count > 0 ||
                                        Regex.Matches(row.Field<string>(11).ToString(), @"[a-zA-Z]").Count > 0 ||
                                        Regex.Matches(row.Field<string>(12).ToString(), @"[a-zA-Z]").Count > 0 ||
                                        Regex.Matches(row.Field<string>(13).ToString(), @"[a-zA-Z]").Count > 0 ||
                                        Regex.Matches(row.Field<string>(14).ToString(), @"[a-zA-Z]").Count > 0 ||
                                        Regex.Matches(row.Field<string>(15).ToString(), @"[a-zA-Z]").Count > 0 ||
                                        Regex.Matches(row.Field<string>(16).ToString(), @"[a-zA-Z]").Count > 0 ).ToList();

                    // Removes the rejected rows by reference. If every row was rejected,
                    // CopyToDataTable throws and the load ends in the error dialog.
                    dt = dt.Rows.Cast<DataRow>().Except(listRows).CopyToDataTable();

                    // Maps each surviving row to a new entity, using the column positions from
                    // AccountImportExportColumn.
                    for (int i1 = 0; i1 <= dt.Rows.Count - 1; i1++)
                    {
                        AccountImportExportEntity objAcct = new AccountImportExportEntity();

                        objAcct.GLNumber = Convert.ToString(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.GLNumber]);
                        objAcct.Description = Convert.ToString(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Description]);
                        // Account type, group code and class are set only when the cell is not
                        // empty, so empty cells keep the entity's defaults. Group code and class
                        // go through Convert.ToInt32, so a value such as '1.5', which contains no
                        // letters and passed the filter, throws and aborts the load.
                        if (!string.IsNullOrEmpty(dt.Rows[i1].ItemArray[2].ToString()))
                            objAcct.AccType = Convert.ToString(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.AccountType]);
                        if (!string.IsNullOrEmpty(dt.Rows[i1].ItemArray[3].ToString()))
                            objAcct.GroupCode = Convert.ToInt32(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.GroupCode]);
                        if (!string.IsNullOrEmpty(dt.Rows[i1].ItemArray[4].ToString()))
                            objAcct.AccClass = Convert.ToInt32(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.AccountClass]);

                        // Each month cell becomes a decimal, and a blank cell counts as 0: with
                        // '.' as the decimal point, '1250.50' gives 1250.50 and '' gives 0.
                        // Parsing follows the current culture, so text that is not a number in
                        // that culture throws and aborts the load.
                        objAcct.Period1 = dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period1] != null && !string.IsNullOrWhiteSpace(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period1].ToString()) ? Convert.ToDecimal(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period1]) : 0;
                        objAcct.Period2 = dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period2] != null && !string.IsNullOrWhiteSpace(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period2].ToString()) ? Convert.ToDecimal(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period2]) : 0;
                        objAcct.Period3 = dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period3] != null && !string.IsNullOrWhiteSpace(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period3].ToString()) ? Convert.ToDecimal(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period3]) : 0;
                        objAcct.Period4 = dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period4] != null && !string.IsNullOrWhiteSpace(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period4].ToString()) ? Convert.ToDecimal(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period4]) : 0;
                        objAcct.Period5 = dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period5] != null && !string.IsNullOrWhiteSpace(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period5].ToString()) ? Convert.ToDecimal(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period5]) : 0;
                        objAcct.Period6 = dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period6] != null && !string.IsNullOrWhiteSpace(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period6].ToString()) ? Convert.ToDecimal(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period6]) : 0;
                        objAcct.Period7 = dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period7] != null && !string.IsNullOrWhiteSpace(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period7].ToString()) ? Convert.ToDecimal(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period7]) : 0;
                        objAcct.Period8 = dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period8] != null && !string.IsNullOrWhiteSpace(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period8].ToString()) ? Convert.ToDecimal(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period8]) : 0;
                        objAcct.Period9 = dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period9] != null && !string.IsNullOrWhiteSpace(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period9].ToString()) ? Convert.ToDecimal(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period9]) : 0;
                        objAcct.Period10 = dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period10] != null && !string.IsNullOrWhiteSpace(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period10].ToString()) ? Convert.ToDecimal(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period10]) : 0;
                        objAcct.Period11 = dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period11] != null && !string.IsNullOrWhiteSpace(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period11].ToString()) ? Convert.ToDecimal(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period11]) : 0;
                        objAcct.Period12 = dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period12] != null && !string.IsNullOrWhiteSpace(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period12].ToString()) ? Convert.ToDecimal(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Period12]) : 0;

                        // Free-text fields are copied as strings; because nulls were cleared
                        // earlier, empty cells arrive as ''.
                        objAcct.Field1 = Convert.ToString(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Field1]);
                        objAcct.Field2 = Convert.ToString(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Field2]);
                        objAcct.Field3 = Convert.ToString(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Field3]);
                        objAcct.Field4 = Convert.ToString(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Field4]);
                        objAcct.Field5 = Convert.ToString(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Field5]);
                        objAcct.Field6 = Convert.ToString(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.Field6]);

                        // Inactive is set only when the cell is not empty. For text, only 'True'
                        // or 'False' in any letter case converts; other text such as 'Yes' throws
                        // and aborts the load.
                        if (!string.IsNullOrEmpty(dt.Rows[i1].ItemArray[23].ToString()))
                            objAcct.Inactive = Convert.ToBoolean(dt.Rows[i1].ItemArray[(int)AccountImportExportColumn.IsInactive]);

                        _lstExcelData.Add(objAcct);
                    }

                    // Replaces the grid contents with a single assignment, so the view sees one
                    // collection change.
                    AccountEntitiesTemp = new ObservableCollection<AccountImportExportEntity>(_lstExcelData);
                    IsVisibleAccountEntities = true;
                    // This call is not awaited, so LoadFile returns while validation is still
                    // running; GLValidationCheck reports its own failures through ErrorDialog.
                    GLValidationCheck();
                }
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Confirms with the user, checks every grid row against the account classes in the
        /// database, then sends the rows one by one to ImportAccounts inside a single transaction.
        /// It finishes by reporting either the insert and update counts or the first error. Every
        /// early return after the busy flag is taken still passes through finally, which releases
        /// the flag because ownsLoad was set first.
        /// </summary>
        private async void ImportFile()
        {
            int importRslt = 0;
            bool ownsLoad = false;

            try
            {

                if (_isLoading)
                    return;

                _isLoading = true;

                ownsLoad = true;
                // An empty grid ends the command without any message.
                if (AccountEntitiesTemp.Count == 0)
                    return;

                if (System.Windows.Forms.MessageBox.Show(SystemVariables.ImportConfirmationMessage, SystemVariables.ApplicationProductName,
                       System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question)
                       == System.Windows.Forms.DialogResult.No)
                {
                    return;
                }
                // Valid type/class pairs come from the database, and every check below uses this
                // one list.
                ObservableCollection<AccountClassEntity> acctClasses = new ObservableCollection<AccountClassEntity>(await _accountImpExpDb.GetAccountsClass());

                int itemIndex = 0;

                // Stops at the first bad row with a warning that gives its 1-based position in the
                // grid, so the user fixes rows one at a time. An AccType that is not an integer
                // makes Convert.ToInt32 throw, which ends in the error dialog instead of a
                // warning.
                foreach (AccountImportExportEntity objAccount in AccountEntitiesTemp)
                {
                    itemIndex += 1;
                    if (objAccount != null && !string.IsNullOrWhiteSpace(objAccount.GLNumber) && string.IsNullOrWhiteSpace(objAccount.AccType))
                    {
                        System.Windows.Forms.MessageBox.Show("Please Enter the Account Type on Line(" + itemIndex.ToString() + ").", SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                        return;
                    }
                    if (objAccount != null && !string.IsNullOrWhiteSpace(objAccount.GLNumber) && string.IsNullOrWhiteSpace(Convert.ToString(objAccount.AccClass)))
                    {
                        System.Windows.Forms.MessageBox.Show("Please Enter the Account Class on Line(" + itemIndex.ToString() + ").", SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                        return;
                    }
                    // The type must occur in at least one class entry.
                    if (acctClasses.Where(x => x.AcctTypeID == Convert.ToInt32(objAccount.AccType)).Count() <= 0)
                    {
                        System.Windows.Forms.MessageBox.Show("Please Enter a Valid Account Type on Line(" + itemIndex.ToString() + ").", SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                        return;
                    }
                    if (acctClasses.Where(x => x.AcctClassID == Convert.ToInt32(objAccount.AccClass)).Count() <= 0)
                    {
                        System.Windows.Forms.MessageBox.Show("Please Enter a Valid Account Class on Line(" + itemIndex.ToString() + ").", SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                        return;
                    }
                    // A row passes only if a single class entry carries both its type and its
                    // class. Example: type 1 and class 3 that each exist, but only in different
                    // entries, are rejected here.
                    if (acctClasses.Where(x => x.AcctTypeID == Convert.ToInt32(objAccount.AccType) && x.AcctClassID == Convert.ToInt32(objAccount.AccClass)).Count() <= 0)
                    {
                        System.Windows.Forms.MessageBox.Show("Please Enter a Valid Account Type or Account Class on Line(" + itemIndex.ToString() + ").", SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                        return;
                    }

                }

                // The progress display opens only after every row has passed the checks above.
                EvenOpentProgressStatus();

                // Both lists are built before the worker starts and handed unchanged to
                // ImportAccounts for every row.
                List<Tuple<string, int>> lstGridColsMonthsAndFields = EvenGetGridColsForBudget();

                List<Tuple<string, int>> lstMonthsOfFinancialYears = GetMonthsOfFinancialYear();

                string importResult = string.Empty;
                itemIndex = 0;
                int i = 0;
                int insertCount = 0;
                int updateCount = 0;

                await Task.Run(async () =>
                {
                    // All row imports share one ambient transaction, with a 15-minute timeout and
                    // async flow enabled so that it follows the awaits inside. Work that enlists
                    // in it is committed only when the scope is completed below.
                    using (TransactionScope scope = new TransactionScope(TransactionScopeOption.Required, new TimeSpan(0, 15, 0), TransactionScopeAsyncFlowOption.Enabled))
                    {
                        // When ShowStatus is set, only rows whose LoadSuccess equals the success
                        // message are sent; rows marked 'Failed - ...' are skipped without notice.
                        // The chosen rows are copied into a new collection, so later changes to
                        // the grid collection do not affect this loop.
                        IEnumerable<AccountImportExportEntity> TempListToImport = !ShowStatus ? (IEnumerable<AccountImportExportEntity>)AccountEntitiesTemp : AccountEntitiesTemp.Where(a => a.LoadSuccess == SystemVariables.SuccessMessage);
                        ObservableCollection<AccountImportExportEntity> AccountEntitiesToImport = new ObservableCollection<AccountImportExportEntity>(TempListToImport);

                        foreach (AccountImportExportEntity objAccount in AccountEntitiesToImport)
                        {
                            itemIndex = itemIndex + 1;
                            // Each call returns a status string. The code below looks for 'error'
                            // or 'success' in it, ignoring letter case, and for a success reads
                            // the text that follows the first ':'.
                            importResult = await _accountImpExpDb.ImportAccounts(objAccount, SystemVariables.PL_HomeCurrencyCode, lstGridColsMonthsAndFields, lstMonthsOfFinancialYears);
                            if (EventUpdateProgressStatus != null)
                            {
                                EventUpdateProgressStatus(string.Format(SystemVariables.ImportStatus, itemIndex, AccountEntitiesToImport.Count));
                            }
                            ++i;

                            // On the first error, the 1-based count of rows sent so far is
                            // appended and the loop stops, which leaves the scope incomplete.
                            // Example: an error on the third row gets '3' appended.
                            if (importResult.ToLower().Contains("error"))
                            {
                                importResult = importResult + i;
                                break;
                            }
                            else if (importResult.ToLower().Contains("success"))
                            {
                                // Takes the text starting two characters after the first ':'.
                                // Exactly '1' counts as an insert and anything else as an update:
                                // 'Success: 1' is an insert, 'Success: 2' an update.
                                if (importResult.Substring(importResult.IndexOf(":") + 2) == "1")
                                    ++insertCount;
                                else
                                    ++updateCount;
                            }
                        }

                        // Any error has already stopped the loop, so the last result shows whether
                        // the run had an error. With no rows to send, importResult stays empty and
                        // the scope is completed.
                        if (!(importResult.ToLower().Contains("error")))
                            scope.Complete();
                    }
                });

                // Error path: strips surrounding double quotes, then reads a numeric code from
                // between the first space and the first ':'.
                if (importResult.ToLower().Contains("error"))
                {
                    importResult = importResult.TrimStart('"');
                    importResult = importResult.TrimEnd('"');
                    if (EventUpdateProgressStatus != null)
                    {
                        EventUpdateProgressStatus("");
                    }

                    // Trace for 'Error 2627: ...': the space is at index 5 and the ':' at index
                    // 10, so the substring starts at 6 with length 10 - 5 - 1 = 4, giving '2627'.
                    // Convert.ToInt16 caps the code at 32767; a larger or non-numeric code throws
                    // and ends in the generic error dialog.
                    int ErrorCode = Convert.ToInt16(importResult.Substring((importResult.ToLower().IndexOf(' ') + 1), (importResult.IndexOf(':') - importResult.IndexOf(' '))-1));

                    ErrorCode = ErrorCode == 2627 ?
                        2627 :
                        ErrorCode == 8152 ?
                         8152 :
                         ErrorCode;
                    // Codes 2627 and 8152 get their own configured messages; any other code shows
                    // the raw error text.
                    switch (ErrorCode)
                    {
                        case 2627:
                            System.Windows.Forms.MessageBox.Show(String.Format(SystemVariables.ImportAccountError2627, importRslt), SystemVariables.ApplicationProductName,
                            System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                            break;
                        case 8152:
                            System.Windows.Forms.MessageBox.Show(String.Format(SystemVariables.ImportError8152, importRslt), SystemVariables.ApplicationProductName,
                           System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                            break;
                        default:
                            System.Windows.Forms.MessageBox.Show(importResult, SystemVariables.ApplicationProductName,
                            System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                            break;
                    }
                }
                else
                {
                    if (EventUpdateProgressStatus != null)
                    {
                        EventUpdateProgressStatus("");
                    }
                    // The ImportAccountCount format receives the update count first and the insert
                    // count second.
                    System.Windows.Forms.MessageBox.Show(String.Format(SystemVariables.ImportAccountCount, updateCount, insertCount), SystemVariables.ApplicationProductName,
                              System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                }
            }
            catch (Exception e)
            {
                // Clears the progress text before showing the error, because the normal paths that
                // clear it were skipped.
                if (EventUpdateProgressStatus != null)
                {
                    EventUpdateProgressStatus("");
                }
                ErrorDialog.ShowDialog(e, false);
            }
            finally
            {
                // Releases the busy flag on every exit taken after it was set, including failed
                // row checks and a No answer.
                if (ownsLoad)
                    _isLoading = false;

            }
        }

        /// <summary>
        /// Removes the selected row from the grid only. Nothing is deleted in the database, and the
        /// remaining rows keep their LoadSuccess status without being validated again.
        /// </summary>
        private void RemoveItem()
        {
            if (SelectedAccountEntity != null)
                AccountEntitiesTemp.Remove(SelectedAccountEntity);
        }

        /// <summary>
        /// Validates every row again after a cell edit, not just the edited row, so status text
        /// stays current across the whole grid.
        /// </summary>
        public async void CellValueChanged()
        {
            await GLValidationCheck();
        }

        /// <summary>
        /// Writes a status into each row's LoadSuccess: the success message, or 'Failed - '
        /// followed by the first rule the row breaks. The GL number is split on '-' and compared
        /// segment by segment with the segment format from the database, which is split the same
        /// way. The checks run in a fixed order and stop at the first failure, so a row shows only
        /// one reason. Any exception stops validation for all remaining rows and shows the error
        /// dialog.
        /// </summary>
        private async Task GLValidationCheck()
        {
            try
            {
                // Only the number of segments and the length of each segment matter; the format's
                // characters are not compared. Example: a format 'XXXX-XX' accepts '1000-01' but
                // rejects '1000-1' on length and '1000' on segment count.
                string[] arrayFormat = (await _accountImpExpDb.GetGLSegmentSetupList()).Split('-');
                for (int i = 0; i < AccountEntitiesTemp.Count; i++)
                {
                    // A row whose GLNumber is null throws here, which ends validation for all
                    // remaining rows through the catch.
                    string[] glList = AccountEntitiesTemp.ElementAt(i).GLNumber.Split('-');
                    bool haserror = false;
                    string errorMessage = string.Empty;

                    Int32 result;
                    // The first segment must parse as an int; an empty GL number gives an empty
                    // first segment, which fails here.
                    if (!int.TryParse(glList[0], out result))
                    {
                        haserror = true;
                        errorMessage = SystemVariables.AccountNumberNotValid;
                    }

                    else if (string.IsNullOrEmpty(AccountEntitiesTemp.ElementAt(i).GLNumber) || (Convert.ToInt32(glList[0]) < 0))
                    {
                        haserror = true;
                        errorMessage = SystemVariables.AccountNumberNotValid;
                    }
                    else
                    {
                        Int32 result1;
                        // Account type must be an integer from 1 to 5, group code 1 or 2, and
                        // class from 0 to 45. Examples: type 6 fails with the type message, group
                        // code 3 with the group code message, and class 46 with the class message.
                        if (!int.TryParse(AccountEntitiesTemp.ElementAt(i).AccType, out result1))
                        {
                            haserror = true;
                            errorMessage = SystemVariables.AccountTypeNotMatch;

                        }
                        else if ((string.IsNullOrEmpty(AccountEntitiesTemp.ElementAt(i).AccType) || (Convert.ToInt32(AccountEntitiesTemp.ElementAt(i).AccType) < 1)))
                        {
                            haserror = true;
                            errorMessage = SystemVariables.AccountTypeNotMatch;
                        }
                        else if (string.IsNullOrEmpty(Convert.ToString(AccountEntitiesTemp.ElementAt(i).GroupCode)) || Convert.ToInt32(AccountEntitiesTemp.ElementAt(i).GroupCode) < 1 || Convert.ToInt32(AccountEntitiesTemp.ElementAt(i).GroupCode) > 2)
                        {
                            haserror = true;
                            errorMessage = SystemVariables.AccountTypeGroupCodeNotMatch;
                        }
                        else if (Convert.ToInt32(AccountEntitiesTemp.ElementAt(i).AccClass) < 0)
                        {
                            haserror = true;
                            errorMessage = SystemVariables.AccClassNotMatchMessage;
                        }
                        else if (Convert.ToInt32(AccountEntitiesTemp.ElementAt(i).AccType) > 5)
                        {
                            haserror = true;
                            errorMessage = SystemVariables.AccountTypeNotMatch;
                        }
                        else if (Convert.ToInt32(AccountEntitiesTemp.ElementAt(i).GroupCode) > 2)
                        {
                            haserror = true;
                            errorMessage = SystemVariables.AccountTypeGroupCodeNotMatch;
                        }
                        else if (Convert.ToInt32(AccountEntitiesTemp.ElementAt(i).AccClass) > 45)
                        {
                            haserror = true;
                            errorMessage = SystemVariables.AccClassNotMatchMessage;
                        }
                        else if (arrayFormat.Length != glList.Length)
                        {
                            haserror = true;
                            errorMessage = SystemVariables.SegmentNoNotMatchMessage;
                        }
                        else
                        {
                            // Reached only when the segment counts are equal, so j stays within
                            // both arrays while the lengths are compared pair by pair.
                            for (int j = 0; j < glList.Length; j++)
                            {
                                if (arrayFormat[j].Length != glList[j].Length)
                                {
                                    haserror = true;
                                    errorMessage = SystemVariables.SegmentLenNotMatchMessage;
                                    break;
                                }
                            }
                        }
                    }

                    // Rows that pass get exactly SystemVariables.SuccessMessage; ImportFile
                    // filters on that exact value.
                    if (!haserror)
                    {
                        errorMessage = SystemVariables.SuccessMessage;
                    }
                    else
                    {
                        errorMessage = "Failed - " + errorMessage;
                    }
                    AccountEntitiesTemp.ElementAt(i).LoadSuccess = errorMessage;
                }
                // Turns on the status display, which also switches ImportFile to sending only rows
                // that passed.
                ShowStatus = true;
            }
            catch (Exception e)
            {
                ErrorDialog.ShowDialog(e, false);
            }
        }

        /// <summary>
        /// Splits the comma-separated month names from the repository and numbers them from 1 in
        /// the order given, so 'A,B,C' becomes (A,1), (B,2), (C,3). Names are not trimmed, so 'A,
        /// B' yields ' B' with a leading space.
        /// </summary>
        public List<Tuple<string, int>> GetMonthsOfFinancialYearFromDatabase()
        {
            {

                string[] perds = _accountImpExpDb.GetFinancialMonths().Split(',');
                List<Tuple<string, int>> lstMonthsOfFinancialYears = new List<Tuple<string, int>>();
                for (int i = 0; i < perds.Length; i++)
                {
                    lstMonthsOfFinancialYears.Add(new Tuple<string, int>(perds.ElementAt(i), i + 1));
                }

                return lstMonthsOfFinancialYears;
            }
        }

        /// <summary>
        /// Reorders the financial-year months into the order of the MonthsOfFinancialYear enum
        /// names, keeping each month's number from the financial year. Matching is exact and
        /// case-sensitive, and enum names missing from the database list are left out. Example: if
        /// the database gives 'B,A' and the enum lists A before B, the result is (A,2), (B,1).
        /// </summary>
        public List<Tuple<string, int>> GetMonthsOfFinancialYear()
        {
            {

                List<Tuple<string, int>> lstMonthsOfActualYear = new List<Tuple<string, int>>();
                List<Tuple<string, int>> lstMonthsOfFinancialYears = GetMonthsOfFinancialYearFromDatabase();
                List<string> lstMonths = Enum.GetNames(typeof(MonthsOfFinancialYear)).ToList();

                for (int i = 0; i < lstMonths.Count; i++)
                {
                    Tuple<string, int> tuples = lstMonthsOfFinancialYears.Find(x => x.Item1 == lstMonths.ElementAt(i));

                    if (tuples != null)
                    {
                        lstMonthsOfActualYear.Add(new Tuple<string, int>(tuples.Item1, tuples.Item2));
                    }
                }

                return lstMonthsOfActualYear;
            }
        }

        #endregion
    }
}
