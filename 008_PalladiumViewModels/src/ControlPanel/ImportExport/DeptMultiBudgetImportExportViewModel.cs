/*
 * Backs a screen that lists department budgets with twelve monthly amounts, loads them either from
 * the database or from an Excel sheet, checks each row and imports the rows into the database.
 * Rows from either source land in DepartmentBudgetsEntitiesTemp. GLValidationCheck then writes a
 * success or failure text to each row's LoadSuccess, checking against the GL segment format, the
 * account list and the department list. ImportFile sends rows one by one inside a single
 * transaction, keeping only successful rows once statuses are shown, and rolls everything back on
 * the first error. The _isLoading flag stops loads and imports from overlapping, and events let
 * the view open, update and clear a progress display and adjust grid columns.
 */
namespace Palladium.ViewModels.ControlPanel.ImportExport
{
    #region USING DIRECTIVES

    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.ComponentModel;
    using System.Data;
    using System.Globalization;
    using System.Linq;
    using System.Text.RegularExpressions;
    using System.Threading;
    using System.Threading.Tasks;
    using System.Transactions;
    using System.Windows;
    using System.Windows.Forms;
    using Palladium.Common.Helpers;
    using Palladium.CustomControls;
    using Palladium.DataAccess.Repository.ControlPanel;

    using Palladium.Entities;
    using Palladium.Entities.ControlPanel;


    using GalaSoft.MvvmLight;
    using GalaSoft.MvvmLight.Command;
    using GalaSoft.MvvmLight.Ioc;
    using GalaSoft.MvvmLight.Messaging;

    using Palladium.Common.Shared;
    using NorreLio.Palladium.Common.Settings;
    using System.Windows.Threading;
    using Palladium.DataAccess.Repository.ControlPanel.ImportExport;
    using System.Windows.Controls;
    using System.Data.SqlClient;

    #endregion USING DIRECTIVES

    /// <summary>
    /// The view must subscribe to EvenSetGridColsForBudget, EvenOpentProgressStatus and
    /// EvenGetGridColsForBudget before a load or import runs, because these are raised without a
    /// null check and an empty event would throw.
    /// </summary>
    public class DeptMultiBudgetImportExportViewModel : BaseViewModel
    {
        #region  "   PRIVATE PROPERTIES  "

        /// <summary>
        /// Set while a database load or an import runs, so a second BindDepartmentBudgets or
        /// ImportFile call during that time returns at once; LoadFile does not look at it.
        /// </summary>
        private bool _isLoading;
        /// <summary>
        /// Set by a BindDepartmentBudgets call that was turned away, so that call's finally block
        /// leaves the running load's progress text in place; cleared when a load completes
        /// normally.
        /// </summary>
        private bool _isReturn;
        /// <summary>
        /// Supplies department budgets, the department list and the per-row import call.
        /// </summary>
        private DeptBudgetsImportExportDB _departmentBudgetsImportExportDb;
        /// <summary>
        /// Supplies the GL segment format, the full account list and the financial month list.
        /// </summary>
        private AccountImportExportDB _accountImportExportDB;
        /// <summary>
        /// Rows parsed from the last Excel file; rebuilt on every LoadFile call and then copied
        /// into the grid collection.
        /// </summary>
        private List<DeptMultiBudgetImportExportEntity> _lstExcelData = new List<DeptMultiBudgetImportExportEntity>();
        private DeptMultiBudgetImportExportEntity _selectedDepartmentBudget = new DeptMultiBudgetImportExportEntity();

        // Columns which are visible/invisible in grid
        private bool _isVisibleDepartmentBudgetsEntities;

        /// <summary>
        /// Department identifiers as text, read once in the constructor; GLValidationCheck matches
        /// each row's Dept.ToString() against them.
        /// </summary>
        private List<string> _departments;
        private ObservableCollection<DeptMultiBudgetImportExportEntity> _departmentBudgetsEntitiesTemp;

        /// <summary>
        /// Backs ShowStatus; once true, ImportFile sends only rows whose status equals the success
        /// text.
        /// </summary>
        private bool _isVisible { get; set; }

        /// <summary>
        /// Expected Excel headers by position: four text columns, twelve month names starting at
        /// the financial year's first month, then Status.
        /// </summary>
        string[] _arrayFields;
        /// <summary>
        /// Alternate headers for the same positions; LoadFile renames a column carrying one of
        /// these to the matching entry of _arrayFields before comparing.
        /// </summary>
        string[] _arrayFieldsOld;

        /// <summary>
        /// Backing stores for the twelve month-column header texts.
        /// </summary>
        string _strPeriod1 = string.Empty;
        string _strPeriod2 = string.Empty;
        string _strPeriod3 = string.Empty;
        string _strPeriod4 = string.Empty;
        string _strPeriod5 = string.Empty;
        string _strPeriod6 = string.Empty;
        string _strPeriod7 = string.Empty;
        string _strPeriod8 = string.Empty;
        string _strPeriod9 = string.Empty;
        string _strPeriod10 = string.Empty;
        string _strPeriod11 = string.Empty;
        string _strPeriod12 = string.Empty;

        #endregion "  PRIVATE PROPERTIES   "

        #region  "   COMMANDS   "

        /// <summary>
        /// Bound in the constructor to the database load, Excel load, import, row delete and
        /// cell-edit re-validation.
        /// </summary>
        public RelayCommand GetDepartmentBudgetsCommand { get; set; }
        public RelayCommand LoadFileCommand { get; set; }
        public RelayCommand ImportFileCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand CellValueChangedCommand { get; set; }
        #endregion "   COMMANDS   "

        #region  "   EVENTS   "

        /// <summary>
        /// Receives progress text built from a row index and a total; an empty string is sent when
        /// a load or import ends, to clear it.
        /// </summary>
        public delegate void DlgtOpenProgressStatusUpdate(string i);
        public event DlgtOpenProgressStatusUpdate EventUpdateProgressStatus;

        public delegate void DlgtOpenProgressStatus();
        /// <summary>
        /// Raised before progress updates start so the view can open its progress display;
        /// BindDepartmentBudgets raises it through the UI dispatcher.
        /// </summary>
        public event DlgtOpenProgressStatus EvenOpentProgressStatus;

        public delegate void DlgtSetGridColsForBudget();
        /// <summary>
        /// Raised by BindDepartmentBudgets before it fetches rows, so the view can set up the
        /// budget grid columns.
        /// </summary>
        public event DlgtSetGridColsForBudget EvenSetGridColsForBudget;

        public delegate List<Tuple<string, int>> DlgtGetGridColsForBudget();
        /// <summary>
        /// Raised by ImportFile just before the import task starts.
        /// </summary>
        public event DlgtGetGridColsForBudget EvenGetGridColsForBudget;

        public delegate void DlgtResetGridColsForBudget();
        public event DlgtResetGridColsForBudget EvenResetGridColsForBudget;

        #endregion "   EVENTS   "

        #region  "   CONSTRUCTOR   "

        /// <summary>
        /// The Period properties must be set before _arrayFields is built, because the array copies
        /// the month names as they are at that moment.
        /// </summary>
        public DeptMultiBudgetImportExportViewModel()
        {
            _departmentBudgetsImportExportDb = new DeptBudgetsImportExportDB();

            _accountImportExportDB = new AccountImportExportDB();

            GetDepartmentBudgetsCommand = new RelayCommand(BindDepartmentBudgets);
            LoadFileCommand = new RelayCommand(LoadFile);
            ImportFileCommand = new RelayCommand(ImportFile);
            DeleteCommand = new RelayCommand(RemoveItem);
            CellValueChangedCommand = new RelayCommand(CellValueChanged);

            // Months follow the financial year start: if dteCurrentYearBegan falls in April,
            // Period1 is April's name in the current culture and Period12 is March's, since
            // AddMonths wraps past December.
            Period1 = DateTimeFormatInfo.CurrentInfo.GetMonthName(mSysVariables.dteCurrentYearBegan.Month);
            Period2 = DateTimeFormatInfo.CurrentInfo.GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(1).Month);
            Period3 = DateTimeFormatInfo.CurrentInfo.GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(2).Month);
            Period4 = DateTimeFormatInfo.CurrentInfo.GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(3).Month);
            Period5 = DateTimeFormatInfo.CurrentInfo.GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(4).Month);
            Period6 = DateTimeFormatInfo.CurrentInfo.GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(5).Month);
            Period7 = DateTimeFormatInfo.CurrentInfo.GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(6).Month);
            Period8 = DateTimeFormatInfo.CurrentInfo.GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(7).Month);
            Period9 = DateTimeFormatInfo.CurrentInfo.GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(8).Month);
            Period10 = DateTimeFormatInfo.CurrentInfo.GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(9).Month);
            Period11 = DateTimeFormatInfo.CurrentInfo.GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(10).Month);
            Period12 = DateTimeFormatInfo.CurrentInfo.GetMonthName(mSysVariables.dteCurrentYearBegan.AddMonths(11).Month);

            // Positions 4–15 hold month names, so a sheet made for another start month or culture
            // fails the header check unless it uses the alternate Period headers.
            _arrayFields = new string[] { "Budget Name", "Budget Description", "GL Number", "Department", Period1, Period2, Period3, Period4, Period5, Period6, Period7, Period8, Period9, Period10, Period11, Period12, "Status" };

            _arrayFieldsOld = new string[] { "BudgetName", "BudgetDesc", "GLNumber", "Dept", "Period1", "Period2", "Period3", "Period4",
                                            "Period5", "Period6", "Period7", "Period8", "Period9", "Period10", "Period11", "Period12", "Status" };

            _departments = new List<string>();
            // Waits on the task's Result, so construction blocks until the department query
            // returns.
            _departments = _departmentBudgetsImportExportDb.GetDepartments().Result.ToList();
        }

        #endregion "   CONSTRUCTOR   "

        #region  "   PROPERTIES   "
        /// <summary>
        /// Rows shown in the grid, and the set that GLValidationCheck marks and ImportFile sends;
        /// BindDepartmentBudgets and LoadFile replace the whole collection, while RemoveItem
        /// removes single rows.
        /// </summary>
        public ObservableCollection<DeptMultiBudgetImportExportEntity> DepartmentBudgetsEntitiesTemp
        {
            get
            {
                return _departmentBudgetsEntitiesTemp;
            }
            set
            {
                _departmentBudgetsEntitiesTemp = value;
                RaisePropertyChanged(() => DepartmentBudgetsEntitiesTemp);
            }
        }
        /// <summary>
        /// The grid's current row; RemoveItem deletes this one.
        /// </summary>
        public DeptMultiBudgetImportExportEntity SelectedDepartmentBudgetEntity
        {
            get
            {
                return _selectedDepartmentBudget;
            }
            set
            {
                _selectedDepartmentBudget = value;
                RaisePropertyChanged(() => SelectedDepartmentBudgetEntity);
            }
        }

        /// <summary>
        /// Turned on by both the database load and the file load to show the grid.
        /// </summary>
        public bool IsVisibleDepartmentBudgetsEntities
        {
            get
            {
                return _isVisibleDepartmentBudgetsEntities;
            }
            set
            {
                _isVisibleDepartmentBudgetsEntities = value;
                RaisePropertyChanged(() => IsVisibleDepartmentBudgetsEntities);
            }
        }

        /// <summary>
        /// Set true after every validation pass and by BindDepartmentBudgets; it decides whether
        /// ImportFile filters rows on LoadSuccess.
        /// </summary>
        public bool ShowStatus
        {
            get
            {
                return _isVisible;
            }
            set
            {
                _isVisible = value;
                RaisePropertyChanged(() => ShowStatus);
            }
        }

        /// <summary>
        /// Header text for the first month column, filled in by the constructor; the other eleven
        /// follow the same pattern.
        /// </summary>
        public string Period1
        {
            get
            {
                return _strPeriod1;
            }
            set
            {
                _strPeriod1 = value;
                RaisePropertyChanged(() => Period1);
            }
        }

        public string Period2
        {
            get
            {
                return _strPeriod2;
            }
            set
            {
                _strPeriod2 = value;
                RaisePropertyChanged(() => Period2);
            }
        }

        public string Period3
        {
            get
            {
                return _strPeriod3;
            }
            set
            {
                _strPeriod3 = value;
                RaisePropertyChanged(() => Period3);
            }
        }

        public string Period4
        {
            get
            {
                return _strPeriod4;
            }
            set
            {
                _strPeriod4 = value;
                RaisePropertyChanged(() => Period4);
            }
        }

        public string Period5
        {
            get
            {
                return _strPeriod5;
            }
            set
            {
                _strPeriod5 = value;
                RaisePropertyChanged(() => Period5);
            }
        }

        public string Period6
        {
            get
            {
                return _strPeriod6;
            }
            set
            {
                _strPeriod6 = value;
                RaisePropertyChanged(() => Period6);
            }
        }

        public string Period7
        {
            get
            {
                return _strPeriod7;
            }
            set
            {
                _strPeriod7 = value;
                RaisePropertyChanged(() => Period7);
            }
        }

        public string Period8
        {
            get
            {
                return _strPeriod8;
            }
            set
            {
                _strPeriod8 = value;
                RaisePropertyChanged(() => Period8);
            }
        }

        public string Period9
        {
            get
            {
                return _strPeriod9;
            }
            set
            {
                _strPeriod9 = value;
                RaisePropertyChanged(() => Period9);
            }
        }

        public string Period10
        {
            get
            {
                return _strPeriod10;
            }
            set
            {
                _strPeriod10 = value;
                RaisePropertyChanged(() => Period10);
            }
        }

        public string Period11
        {
            get
            {
                return _strPeriod11;
            }
            set
            {
                _strPeriod11 = value;
                RaisePropertyChanged(() => Period11);
            }
        }

        public string Period12
        {
            get
            {
                return _strPeriod12;
            }
            set
            {
                _strPeriod12 = value;
                RaisePropertyChanged(() => Period12);
            }
        }
        #endregion "   PROPERTIES   "

        #region "   PRIVATE METHODS   "

        /// <summary>
        /// Loads every department budget from the database into the grid, reports progress row by
        /// row, then validates the rows.
        /// </summary>
        private async void BindDepartmentBudgets()
        {
            try
            {
                // A load is already running: marks this call as turned away so its finally block
                // does not clear that load's progress text.
                if (_isLoading)
                {
                    _isReturn = true;
                    return;
                }

                _isLoading = true;

                IsVisibleDepartmentBudgetsEntities = true;
                ShowStatus = true;
                EvenSetGridColsForBudget();

                // The work runs on a thread-pool thread; the progress display is opened through
                // the dispatcher because the view has to be touched on the UI thread.
                await Task.Run(async () =>
                {
                    // This first fetch is kept in TempList and becomes the final grid content
                    // after the progress pass.
                    var entities = await _departmentBudgetsImportExportDb.GetDepartmentBudgets();
                    ObservableCollection<DeptMultiBudgetImportExportEntity> TempList = new ObservableCollection<DeptMultiBudgetImportExportEntity>(entities);


                    if (System.Windows.Application.Current.Dispatcher.CheckAccess())
                    {
                        EvenOpentProgressStatus();
                    }
                    else
                    {
                        System.Windows.Application.Current.Dispatcher.Invoke(DispatcherPriority.Normal, new Action(() =>
                        {
                            EvenOpentProgressStatus();

                        }));
                    }

                    // The second fetch drives the progress pass: each row is counted with a 1 ms
                    // pause and a status update, so a table of 250 rows sends 250 updates, from 1
                    // of 250 up to 250 of 250.
                    entities = await _departmentBudgetsImportExportDb.GetDepartmentBudgets();
                    DepartmentBudgetsEntitiesTemp = new ObservableCollection<DeptMultiBudgetImportExportEntity>(entities);

                    for (int i = 0; i < DepartmentBudgetsEntitiesTemp.Count; i++)
                    {
                        Thread.Sleep(1);

                        if (EventUpdateProgressStatus != null)
                        {
                            EventUpdateProgressStatus(string.Format(SystemVariables.GetStatusStaticForAccounts, i + 1, DepartmentBudgetsEntitiesTemp.Count()));
                        }
                    }

                    // Swaps in the first fetch before validation, so the rows that are validated
                    // and shown are the TempList objects.
                    DepartmentBudgetsEntitiesTemp = TempList;

                    // Validation is awaited inside the task, so the LoadSuccess texts are in place
                    // before _isLoading is cleared.
                    await GLValidationCheck();

                });

                _isReturn = false;
                _isLoading = false;
            }
            catch (Exception ex)
            {
                // _isReturn is left unchanged here, so the finally block clears the progress text
                // only if no turned-away call has set it.
                _isLoading = false;
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                if (_isReturn == false)
                {
                    if (EventUpdateProgressStatus != null)
                    {
                        EventUpdateProgressStatus(String.Empty);
                    }
                }
            }
        }

        /// <summary>
        /// Reads an Excel sheet through the helper, checks its headers, drops unusable rows and
        /// builds grid rows from the rest.
        /// </summary>
        public async void LoadFile()
        {
            try
            {
                IsVisibleDepartmentBudgetsEntities = true;

                var dt = Common.Helpers.CommonFunctions.GetDataTableFromExcel();
                _lstExcelData = new List<DeptMultiBudgetImportExportEntity>();
                // A null table leaves the grid collection unchanged. Otherwise, after the header
                // check, rows whose cells are all blank are dropped. Rows are then dropped
                // silently if any of the first 16 cells contains '=', or if any cell from the GL
                // column through the last month holds a letter, such as a GL number '10A-200'.
                // Except removes exactly those row objects. CopyToDataTable throws when no row
                // survives a step, and the catch below shows that as an error dialog.
                if (dt != null)
                {
                    // Validate for if imported excel with column and arrayFields properties mismatched
                    int itr = 0;
                    // Headers are checked by position against _arrayFields; only the first 17
                    // columns are checked and any further columns are left alone.
                    foreach (DataColumn colmuns in dt.Columns)
                    {
                        try
                        {
                            // Renames a column by its alternate header for this position, for
                            // example 'GLNumber' to 'GL Number' or 'Period1' to the first month
                            // name; when no column has that name, the exception is swallowed and
                            // the header stays as it is.
                            dt.Columns[_arrayFieldsOld[itr]].ColumnName = _arrayFields[itr];

                        }
                        catch (Exception e) { }

                        // A header that still differs at this position stops the load, and the GL
                        // column is reported under the name 'Account Number'.
                        if (string.Compare(_arrayFields[itr], colmuns.ToString()) != 0)
                        {

                            switch (_arrayFields[itr])
                            {
                                case "GL Number":
                                    throw new Palladium.Common.Helpers.ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, "Account Number"));
                                default:
                                    throw new Palladium.Common.Helpers.ImportArgumentException(string.Format(ExceptionMessage.MissingExcelColMessage, _arrayFields[itr]));
                            }
                        }

                        // Stops after the 17th column so _arrayFields is never indexed past its
                        // end.
                        if (++itr == _arrayFields.Count())
                            break;
                    }

                    // delete the all the row where all itemarray are empty or null
                    dt = dt.Rows.Cast<DataRow>().Where(row => !row.ItemArray.All(field =>
                         field is System.DBNull || string.IsNullOrWhiteSpace(field as string))).CopyToDataTable();
                    // collect the rows which have a formula in any column or letters in a numeric column
                    List<DataRow> list = dt.AsEnumerable().Where(row => (row.Field<string>(0) ?? string.Empty).Contains("=") || (row.Field<string>(1) ?? string.Empty).Contains("=") || (row.Field<string>(2) ?? string.Empty).Contains("=") || (row.Field<string>(3) ?? string.Empty).Contains("=")
                        || (row.Field<string>(4) ?? string.Empty).Contains("=") || (row.Field<string>(5) ?? string.Empty).Contains("=") || (row.Field<string>(6) ?? string.Empty).Contains("=") || (row.Field<string>(7) ?? string.Empty).Contains("=") || (row.Field<string>(8) ?? string.Empty).Contains("=")
                        || (row.Field<string>(9) ?? string.Empty).Contains("=") || (row.Field<string>(10) ?? string.Empty).Contains("=") || (row.Field<string>(11) ?? string.Empty).Contains("=") || (row.Field<string>(12) ?? string.Empty).Contains("=") || (row.Field<string>(13) ?? string.Empty).Contains("=")
                        || (row.Field<string>(14) ?? string.Empty).Contains("=") || (row.Field<string>(15) ?? string.Empty).Contains("=")
                        || Regex.Matches(row.Field<string>(2) ?? string.Empty, "[a-zA-Z]").Count > 0
                        || Regex.Matches(row.Field<string>(3) ?? string.Empty, "[a-zA-Z]").Count > 0
                        || Regex.Matches(row.Field<string>(4) ?? string.Empty, "[a-zA-Z]").Count > 0
                        || Regex.Matches(row.Field<string>(5) ?? string.Empty, "[a-zA-Z]").Count > 0
                        || Regex.Matches(row.Field<string>(6) ?? string.Empty, "[a-zA-Z]").Count > 0
                        || Regex.Matches(row.Field<string>(7) ?? string.Empty, "[a-zA-Z]").Count > 0
                        || Regex.Matches(row.Field<string>(8) ?? string.Empty, "[a-zA-Z]").Count > 0
                        || Regex.Matches(row.Field<string>(9) ?? string.Empty, "[a-zA-Z]").Count > 0
                        || Regex.Matches(row.Field<string>(10) ?? string.Empty, "[a-zA-Z]").Count > 0
                        || Regex.Matches(row.Field<string>(11) ?? string.Empty, "[a-zA-Z]").Count > 0
                        || Regex.Matches(row.Field<string>(12) ?? string.Empty, "[a-zA-Z]").Count > 0
                        || Regex.Matches(row.Field<string>(13) ?? string.Empty, "[a-zA-Z]").Count > 0
                        || Regex.Matches(row.Field<string>(14) ?? string.Empty, "[a-zA-Z]").Count > 0
                        || Regex.Matches(row.Field<string>(15) ?? string.Empty, "[a-zA-Z]").Count > 0
                        ).ToList();
                    // Generate a table without those rows
                    dt = dt.AsEnumerable().Except(list).CopyToDataTable();
                    // Generate Figure List
                    for (int itrCnt = 0; itrCnt <= dt.Rows.Count - 1; itrCnt++)
                    {
                        // Cells map by position: 0–3 are name, description, GL number and
                        // department, and 4–15 are the twelve months; the Status column is not
                        // read. Blank month cells become zero, but a department cell that
                        // Convert.ToInt32 cannot parse ends the whole load in the error dialog.
                        DeptMultiBudgetImportExportEntity objBudgetImportExportEntity = new DeptMultiBudgetImportExportEntity();
                        objBudgetImportExportEntity.BudgetName = Convert.ToString(dt.Rows[itrCnt].ItemArray[0]);
                        objBudgetImportExportEntity.BudgetDesc = Convert.ToString(dt.Rows[itrCnt].ItemArray[1]);
                        objBudgetImportExportEntity.GLNumber = Convert.ToString(dt.Rows[itrCnt].ItemArray[2]);
                        objBudgetImportExportEntity.Dept = Convert.ToInt32(dt.Rows[itrCnt].ItemArray[3]);
                        objBudgetImportExportEntity.Period1 = (dt.Rows[itrCnt].ItemArray[4] != null && !string.IsNullOrWhiteSpace(dt.Rows[itrCnt].ItemArray[4].ToString())) ? Convert.ToDecimal(dt.Rows[itrCnt].ItemArray[4]) : Decimal.Zero;
                        objBudgetImportExportEntity.Period2 = (dt.Rows[itrCnt].ItemArray[5] != null && !string.IsNullOrWhiteSpace(dt.Rows[itrCnt].ItemArray[5].ToString())) ? Convert.ToDecimal(dt.Rows[itrCnt].ItemArray[5]) : Decimal.Zero;
                        objBudgetImportExportEntity.Period3 = (dt.Rows[itrCnt].ItemArray[6] != null && !string.IsNullOrWhiteSpace(dt.Rows[itrCnt].ItemArray[6].ToString())) ? Convert.ToDecimal(dt.Rows[itrCnt].ItemArray[6]) : Decimal.Zero;
                        objBudgetImportExportEntity.Period4 = (dt.Rows[itrCnt].ItemArray[7] != null && !string.IsNullOrWhiteSpace(dt.Rows[itrCnt].ItemArray[7].ToString())) ? Convert.ToDecimal(dt.Rows[itrCnt].ItemArray[7]) : Decimal.Zero;
                        objBudgetImportExportEntity.Period5 = (dt.Rows[itrCnt].ItemArray[8] != null && !string.IsNullOrWhiteSpace(dt.Rows[itrCnt].ItemArray[8].ToString())) ? Convert.ToDecimal(dt.Rows[itrCnt].ItemArray[8]) : Decimal.Zero;
                        objBudgetImportExportEntity.Period6 = (dt.Rows[itrCnt].ItemArray[9] != null && !string.IsNullOrWhiteSpace(dt.Rows[itrCnt].ItemArray[9].ToString())) ? Convert.ToDecimal(dt.Rows[itrCnt].ItemArray[9]) : Decimal.Zero;
                        objBudgetImportExportEntity.Period7 = (dt.Rows[itrCnt].ItemArray[10] != null && !string.IsNullOrWhiteSpace(dt.Rows[itrCnt].ItemArray[10].ToString())) ? Convert.ToDecimal(dt.Rows[itrCnt].ItemArray[10]) : Decimal.Zero;
                        objBudgetImportExportEntity.Period8 = (dt.Rows[itrCnt].ItemArray[11] != null && !string.IsNullOrWhiteSpace(dt.Rows[itrCnt].ItemArray[11].ToString())) ? Convert.ToDecimal(dt.Rows[itrCnt].ItemArray[11]) : Decimal.Zero;
                        objBudgetImportExportEntity.Period9 = (dt.Rows[itrCnt].ItemArray[12] != null && !string.IsNullOrWhiteSpace(dt.Rows[itrCnt].ItemArray[12].ToString())) ? Convert.ToDecimal(dt.Rows[itrCnt].ItemArray[12]) : Decimal.Zero;
                        objBudgetImportExportEntity.Period10 = (dt.Rows[itrCnt].ItemArray[13] != null && !string.IsNullOrWhiteSpace(dt.Rows[itrCnt].ItemArray[13].ToString())) ? Convert.ToDecimal(dt.Rows[itrCnt].ItemArray[13]) : Decimal.Zero;
                        objBudgetImportExportEntity.Period11 = (dt.Rows[itrCnt].ItemArray[14] != null && !string.IsNullOrWhiteSpace(dt.Rows[itrCnt].ItemArray[14].ToString())) ? Convert.ToDecimal(dt.Rows[itrCnt].ItemArray[14]) : Decimal.Zero;
                        objBudgetImportExportEntity.Period12 = (dt.Rows[itrCnt].ItemArray[15] != null && !string.IsNullOrWhiteSpace(dt.Rows[itrCnt].ItemArray[15].ToString())) ? Convert.ToDecimal(dt.Rows[itrCnt].ItemArray[15]) : Decimal.Zero;

                        _lstExcelData.Add(objBudgetImportExportEntity);
                    }

                    // The grid is replaced by the parsed rows, and any rows loaded before are
                    // discarded.
                    DepartmentBudgetsEntitiesTemp = new ObservableCollection<DeptMultiBudgetImportExportEntity>(_lstExcelData);

                    IsVisibleDepartmentBudgetsEntities = true;

                    // Started without await, so LoadFile returns before the statuses are filled
                    // in; GLValidationCheck shows its own errors.
                    GLValidationCheck();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Sends grid rows to the database one at a time in one transaction, then reports how many
        /// rows were inserted and updated, or reports the first error.
        /// </summary>
        private async void ImportFile()
        {
            try
            {
                if (_isLoading)
                    return;

                _isLoading = true;

                int importRslt = 0;

                // With nothing to import, clears the busy flag and returns without showing a
                // prompt.
                if (DepartmentBudgetsEntitiesTemp.Count == 0)
                {
                    _isLoading = false;
                    return;
                }

                // Declining the prompt ends the import with no database work.
                if (System.Windows.Forms.MessageBox.Show(SystemVariables.ImportConfirmationMessage, SystemVariables.ApplicationProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                {
                    _isLoading = false;
                    return;
                }

                EvenOpentProgressStatus();

                EvenGetGridColsForBudget();

                string importResult = string.Empty;
                int itemIndex = 0;
                int insertCount = 0;
                int updateCount = 0;
                int importCounter = 0;

                await Task.Run(async () =>
                {
                    // One ambient transaction covers every row.
                    // TransactionScopeAsyncFlowOption.Enabled lets it follow the awaits inside the
                    // loop, and the 15-minute timeout bounds the whole import. Disposing the scope
                    // without Complete rolls back every row already sent.
                    using (TransactionScope scope = new TransactionScope(TransactionScopeOption.Required, new TimeSpan(0, 15, 0), TransactionScopeAsyncFlowOption.Enabled))
                    {
                        // Before any validation has run (ShowStatus false), every row is sent;
                        // afterwards only rows whose LoadSuccess equals the success text are sent,
                        // so rows marked 'Failed - ...' are skipped.
                        var DeptMultiBudgetImportExportEntiesToImport = new ObservableCollection<DeptMultiBudgetImportExportEntity>(ShowStatus == false ? DepartmentBudgetsEntitiesTemp : DepartmentBudgetsEntitiesTemp.Where(a => a.LoadSuccess == SystemVariables.SuccessMessage));

                        foreach (DeptMultiBudgetImportExportEntity DeptMultiBudgetImportExportEntity in DeptMultiBudgetImportExportEntiesToImport)
                        {
                            ++itemIndex;

                            // The repository answers with text; the checks below look for 'error'
                            // or 'success' in it, ignoring case.
                            importResult = await _departmentBudgetsImportExportDb.ImportDepartmentBudget(DeptMultiBudgetImportExportEntity);

                            if (EventUpdateProgressStatus != null)
                            {
                                EventUpdateProgressStatus(string.Format(SystemVariables.ImportStatus, itemIndex, DeptMultiBudgetImportExportEntiesToImport.Count()));
                            }
                            ++importCounter;

                            if (importResult.ToLower().Contains("error"))
                            {
                                // Appends the 1-based position of the failing row and stops, so
                                // the third row sent ends the text with '3'; later rows are not
                                // sent.
                                importResult = importResult + importCounter;
                                break;
                            }
                            else if (importResult.ToLower().Contains("success"))
                            {
                                // The text two characters after the colon tells an insert from an
                                // update: 'Success: 1' counts as an insert, and any other value,
                                // such as 'Success: 2', counts as an update.
                                if (importResult.Substring(importResult.IndexOf(":") + 2) == "1")
                                {
                                    insertCount += 1;
                                }
                                else
                                {
                                    updateCount += 1;
                                }
                            }
                        }
                        // Commits only when the last answer held no error; the break above leaves
                        // the scope uncompleted, so the transaction rolls back.
                        if (!importResult.ToLower().Contains("error"))
                        {
                            scope.Complete();
                        }
                    }

                });

                _isLoading = false;

                if (importResult.ToLower().Contains("error"))
                {
                    // Surrounding quotes are stripped before the error code is parsed.
                    importResult = importResult.TrimStart('"');
                    importResult = importResult.TrimEnd('"');

                    if (EventUpdateProgressStatus != null)
                    {
                        EventUpdateProgressStatus(String.Empty);
                    }

                    // The code is the text between the first space and the first colon, so 'Error
                    // 2627: duplicate5' gives 2627; an answer without that shape makes Substring
                    // or Convert.ToInt16 throw into the catch below.
                    int errorCode = Convert.ToInt16(importResult.Substring(importResult.ToLower().IndexOf(' ') + 1, importResult.IndexOf(':') - importResult.IndexOf(' ') - 1));
                    String errorState = importResult.Substring(importResult.IndexOf(':') + 1);

                    // 2627 is SQL Server's unique-key violation and 8152 its string-truncation
                    // error. Other codes show the returned error text after the rollback.
                    if (errorCode == 2627)
                    {
                        System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ImportAccountError2627, importRslt), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    }
                    else if (errorCode == 8152)
                    {
                        System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ImportError8152, importRslt), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    }
                    else
                    {
                        // Other codes show the full answer, including the appended row position.
                        System.Windows.Forms.MessageBox.Show(importResult, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    }

                    return;
                }

                if (EventUpdateProgressStatus != null)
                {
                    EventUpdateProgressStatus(String.Empty);
                }

                // On success, reports the update and insert counts.
                System.Windows.Forms.MessageBox.Show(string.Format(SystemVariables.ImportAccountCount, updateCount, insertCount), SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);

            }
            catch (Exception ex)
            {
                // Any exception clears the busy flag and the progress text; if it was thrown
                // inside the scope, disposing the uncompleted transaction has already rolled it
                // back.
                _isLoading = false;
                if (EventUpdateProgressStatus != null)
                {
                    EventUpdateProgressStatus(String.Empty);
                }
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Bound to grid edits; re-validates every row, not only the edited one.
        /// </summary>
        public async void CellValueChanged()
        {
            await GLValidationCheck();
        }

        /// <summary>
        /// Fetches the GL segment format and all accounts, then sets each row's LoadSuccess to the
        /// success text or to 'Failed - ' plus the first check that failed. The checks run in this
        /// order: numeric first segment, non-negative value, account exists, budget name,
        /// description, non-zero department, known department, segment count, segment lengths.
        /// </summary>
        private async Task GLValidationCheck()
        {
            try
            {
                var segmentFormat = await _accountImportExportDB.GetGLSegmentSetupList();
                var localAccountEntity = new ObservableCollection<AccountEntity>(await _accountImportExportDB.GetAllAccountsList());

                // Splits the format on '-', so if the format is '0000-000' the expected parts are
                // 4 and 3 characters long.
                var seg = segmentFormat.Split('-');

                for (int itr = 0; itr < DepartmentBudgetsEntitiesTemp.Count; itr++)
                {
                    // An empty GL number splits into one empty part, which fails the TryParse
                    // below.
                    var sa = DepartmentBudgetsEntitiesTemp.ElementAt(itr).GLNumber.Split('-');

                    bool hasError = false;
                    string message = String.Empty;
                    int s1;
                    if (!int.TryParse(sa[0], out s1))
                    {
                        hasError = true;
                        message = SystemVariables.AccountNumberNotValid;
                    }
                    else if (String.IsNullOrEmpty(DepartmentBudgetsEntitiesTemp.ElementAt(itr).GLNumber) || Convert.ToInt32(sa[0]) < 0)
                    {
                        hasError = true;
                        message = SystemVariables.AccountNumberNotValid;
                    }
                    else if (!localAccountEntity.Any(x => x.GLNumber == DepartmentBudgetsEntitiesTemp.ElementAt(itr).GLNumber))
                    {
                        hasError = true;
                        message = String.Format(SystemVariables.AccountNotFoundMessage, DepartmentBudgetsEntitiesTemp.ElementAt(itr).GLNumber);
                    }
                    else if (String.IsNullOrEmpty(DepartmentBudgetsEntitiesTemp.ElementAt(itr).BudgetName))
                    {
                        hasError = true;
                        message = String.Format("Budget Name is not valid.");
                    }
                    else if (String.IsNullOrEmpty(DepartmentBudgetsEntitiesTemp.ElementAt(itr).BudgetDesc))
                    {
                        hasError = true;
                        message = String.Format("Budget Description is not valid.");
                    }
                    else if (DepartmentBudgetsEntitiesTemp.ElementAt(itr).Dept == 0)
                    {
                        hasError = true;
                        message = String.Format("Department is not valid.");
                    }
                    else if (!_departments.Where(s => s == DepartmentBudgetsEntitiesTemp.ElementAt(itr).Dept.ToString()).Any())
                    {
                        hasError = true;
                        message = String.Format("Department ({0}) not found.", DepartmentBudgetsEntitiesTemp.ElementAt(itr).Dept);
                    }
                    else if (seg.Length != sa.Length)
                    {
                        hasError = true;
                        message = SystemVariables.SegmentNoNotMatchMessage;
                    }
                    else
                    {
                        // With equal counts, each part must be as long as its format part:
                        // '1000-001' passes against '0000-000', while '1000-01' fails.
                        for (int itrSeg = 0; itrSeg < sa.Length; itrSeg++)
                        {
                            if (seg[itrSeg].Length != sa[itrSeg].Length)
                            {
                                hasError = true;
                                message = SystemVariables.SegmentLenNotMatchMessage;
                                break;
                            }
                        }
                    }

                    if (!hasError)
                    {
                        message = SystemVariables.SuccessMessage;
                    }
                    else
                    {
                        message = "Failed - " + message;
                    }

                    // ImportFile later compares this exact text with the success message.
                    DepartmentBudgetsEntitiesTemp.ElementAt(itr).LoadSuccess = message;
                }

                // From here on, ImportFile sends only rows marked as successful.
                ShowStatus = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Removes the selected row from the grid without re-validating, so a later import no
        /// longer includes it.
        /// </summary>
        private void RemoveItem()
        {
            if (SelectedDepartmentBudgetEntity != null)
            {
                DepartmentBudgetsEntitiesTemp.Remove(SelectedDepartmentBudgetEntity);
            }
        }

        /// <summary>
        /// Turns the comma-separated month list from the repository into names paired with 1-based
        /// positions, so 'A,B' gives (A,1) and (B,2); an empty string yields one entry with an
        /// empty name.
        /// </summary>
        public List<Tuple<string, int>> GetMonthsOfFinancialYearFromDatabase()
        {
            string months = _accountImportExportDB.GetFinancialMonths();
            string[] monthsStringArray = months.Split(',');
            List<Tuple<string, int>> monthsTuple = new List<Tuple<string, int>>();
            for (int i = 0; i < monthsStringArray.Length; i++)
            {
                monthsTuple.Add(new Tuple<string, int>(monthsStringArray.ElementAt(i) as string, (int)(i + 1)));
            }
            return monthsTuple;
        }
        #endregion "   PRIVATE METHODS   "
    }
}
