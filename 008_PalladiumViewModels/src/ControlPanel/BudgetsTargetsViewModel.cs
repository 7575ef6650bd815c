/*
 * Runs a WPF budgets-and-targets screen where the user picks a budget type by index and edits one
 * grid collection, BudgetTargetDisplayEntities, which holds twelve period amounts and a yearly
 * Budget per row. Customer, sales person and inventory targets (indices 2 to 4) load straight from
 * the repository in LoadData. GL and department budgets (indices 0 and 1) are named budgets chosen
 * in a picker that the view opens and closes through events, and NewEdiBudgetClick or
 * CopyBudgetClick then loads them. Each of those loads snapshots the full row set into
 * OriginalbudgetTargetEntitiesWithoutAcctTypeFilter, and the account-type filter and the text
 * search rebuild the grid from that snapshot. Calculate, Distribute, AfterEdit and Excel import
 * rewrite period values and reset Budget to their sum, and SaveData writes either the snapshot or
 * the grid back through the repository.
 */
using Palladium.Entities;
using DataAccess = Palladium.DataAccess.Repository.ControlPanel;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.CommandWpf;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Collections.ObjectModel;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using System.Threading.Tasks;
using Palladium.Common.Enums;
using System.Data;
using System.Text.RegularExpressions;
using Microsoft.VisualBasic;
using Palladium.CustomControls;
using SettingsCommon = NorreLio.Palladium.Common.Settings;
using System.Data.SqlClient;

namespace Palladium.ViewModels.ControlPanel
{
    /// <summary>
    /// One view model serves both the editable budget grid and the GL/department budget picker. The
    /// picker side uses BudgetEntities, SelectedBudgetEntity, SearchText and IsOkEnablePicker, and
    /// the grid side uses BudgetTargetDisplayEntities and the period titles.
    /// </summary>
    public class BudgetsTargetsViewModel : BaseViewModel
    {
        #region Members

        /// <summary>
        /// Repository created once in the constructor and used for every read and write on this
        /// screen: target lists, named GL and department budgets, saving, deleting and the capex
        /// check.
        /// </summary>
        private DataAccess.Repository.ControlPanel.BudgetsTargetsDB _budgetsTargetsdb;

        #endregion

        #region Properties

        #region Visible

        /// <summary>
        /// Backing field for IsGLAccount; false until something sets it, so a fresh instance
        /// behaves as the department variant.
        /// </summary>
        private bool _isGLAccount;

        /// <summary>
        /// Chooses between GL and department budgets wherever both exist: the picker list, the
        /// New/Edit and Copy row mapping, SaveBudget and DeleteBudgetClick all pass or test this
        /// flag.
        /// </summary>
        public bool IsGLAccount
        {
            get { return _isGLAccount; }
            set
            {
                _isGLAccount = value;
                
                RaisePropertyChanged(() => IsGLAccount);

                // Title follows the flag on every set, even when the value is unchanged, so the
                // heading always matches the budget kind being edited.
                if (IsGLAccount)
                {
                    Title = "General Ledger Budgets";
                }
                else
                {
                    Title = "Department Budgets";
                }
            }
        }

        /// <summary>
        /// Heading text, written only by the IsGLAccount setter.
        /// </summary>
        private string _title;

        public string Title
        {
            get { return _title; }
            set
            {
                _title = value;
                RaisePropertyChanged(() => Title);
            }
        }

        /// <summary>
        /// Raw GL budget rows that GetGLBudgets or GetAcctBudgets fetch; NewEdiBudgetClick and
        /// CopyBudgetClick copy them into display rows, mapping GLNumber, Desc and AccType across.
        /// </summary>
        private ObservableCollection<AcctBudgetEntity> _acctBudgetEntities { get; set; }
        public ObservableCollection<AcctBudgetEntity> AcctBudgetEntities
        {
            get { return _acctBudgetEntities; }
            set
            {
                _acctBudgetEntities = value;

                RaisePropertyChanged(() => AcctBudgetEntities);
            }
        }

        /// <summary>
        /// Prior-year GL rows that GetAcctBudgetsPY fills.
        /// </summary>
        private ObservableCollection<AcctBudgetsLYEntity> _acctBudgetPYEntities { get; set; }
        public ObservableCollection<AcctBudgetsLYEntity> AcctBudgetPYEntities
        {
            get { return _acctBudgetPYEntities; }
            set
            {
                _acctBudgetPYEntities = value;

                RaisePropertyChanged(() => AcctBudgetPYEntities);
            }
        }

        /// <summary>
        /// Raw department budget rows from GetDeptBudgets or GetAcctDepatB; in display rows their
        /// AcctDept value goes into the GLNumber column.
        /// </summary>
        private ObservableCollection<AccountsDeptBEntity> _acctDeptBEntities { get; set; }
        public ObservableCollection<AccountsDeptBEntity> AcctDeptBEntities
        {
            get { return _acctDeptBEntities; }
            set
            {
                _acctDeptBEntities = value;

                RaisePropertyChanged(() => AcctDeptBEntities);
            }
        }

        /// <summary>
        /// Prior-year department rows that GetAcctDepatBPY fills.
        /// </summary>
        private ObservableCollection<AccountsDeptBLYEntity> _acctDeptBPYEntities { get; set; }
        public ObservableCollection<AccountsDeptBLYEntity> AcctDeptBPYEntities
        {
            get { return _acctDeptBPYEntities; }
            set
            {
                _acctDeptBPYEntities = value;

                RaisePropertyChanged(() => AcctDeptBPYEntities);
            }
        }

        /// <summary>
        /// Customer targets for LoadData case 2, where CustName becomes the display GLNumber and
        /// CustDesc becomes Desc.
        /// </summary>
        private ObservableCollection<CustomersTEntity> _customerTEntities { get; set; }
        public ObservableCollection<CustomersTEntity> CustomerTEntities
        {
            get { return _customerTEntities; }
            set
            {
                _customerTEntities = value;

                RaisePropertyChanged(() => CustomerTEntities);
            }
        }

        /// <summary>
        /// Sales person targets for LoadData case 3, mapped with SalesName as GLNumber and
        /// SalesPersonDesc as Desc.
        /// </summary>
        private ObservableCollection<SalesPersonsTEntity> _salesPersonsTEntities { get; set; }
        public ObservableCollection<SalesPersonsTEntity> SalesPersonsTEntities
        {
            get { return _salesPersonsTEntities; }
            set
            {
                _salesPersonsTEntities = value;

                RaisePropertyChanged(() => SalesPersonsTEntities);
            }
        }

        /// <summary>
        /// Inventory targets for LoadData case 4, mapped with PartNumber as GLNumber.
        /// </summary>
        private ObservableCollection<InvTEntity> _invTEntities { get; set; }
        public ObservableCollection<InvTEntity> InvTEntities
        {
            get { return _invTEntities; }
            set
            {
                _invTEntities = value;

                RaisePropertyChanged(() => InvTEntities);
            }
        }

        /// <summary>
        /// The collection the grid shows and edits. FilterData and SearchGridData assign a new
        /// instance instead of changing the old one, so the view gets the change through this
        /// property's notification, and code that kept a reference to the old instance will not see
        /// the new rows.
        /// </summary>
        private ObservableCollection<BudgetTargetDisplayEntity> _budgetTargetDisplayEntities { get; set; }
        public ObservableCollection<BudgetTargetDisplayEntity> BudgetTargetDisplayEntities
        {
            get { return _budgetTargetDisplayEntities; }
            set
            {
                _budgetTargetDisplayEntities = value;

                RaisePropertyChanged(() => BudgetTargetDisplayEntities);
            }
        }

        /// <summary>
        /// Unfiltered row set that filtering and searching rebuild the grid from. It is built from
        /// the same row objects as the grid, so edits made through a filtered view also change
        /// these rows, and SaveBudget saves this collection, including rows that are currently
        /// hidden.
        /// </summary>
        private ObservableCollection<BudgetTargetDisplayEntity> _OriginalbudgetTargetEntitiesWithoutAcctTypeFilter { get; set; }
        public ObservableCollection<BudgetTargetDisplayEntity> OriginalbudgetTargetEntitiesWithoutAcctTypeFilter
        {
            get { return _OriginalbudgetTargetEntitiesWithoutAcctTypeFilter; }
            set
            {
                _OriginalbudgetTargetEntitiesWithoutAcctTypeFilter = value;

                RaisePropertyChanged(() => OriginalbudgetTargetEntitiesWithoutAcctTypeFilter);
            }
        }

        /// <summary>
        /// Budget type index: 0 GL, 1 department, 2 customer, 3 sales person, 4 inventory. Every
        /// set runs LoadData, even when the value is unchanged, and LoadData clears the grid, so
        /// any unsaved edits are lost.
        /// </summary>
        private int _budgetItemSelectedIndex { get; set; }
        public int BudgetItemSelectedIndex
        {
            get { return _budgetItemSelectedIndex; }
            set
            {
                _budgetItemSelectedIndex = value;

                RaisePropertyChanged(() => BudgetItemSelectedIndex);

                LoadData();
            }
        }

        /// <summary>
        /// Budget type names for the type selector, filled by GetBudgetTargetList from the
        /// BudgetTargetTypes descriptions.
        /// </summary>
        private ObservableCollection<string> _budgetTargetsList { get; set; }
        public ObservableCollection<string> BudgetTargetsList
        {
            get { return _budgetTargetsList; }
            set
            {
                _budgetTargetsList = value;

                RaisePropertyChanged(() => BudgetTargetsList);
            }
        }

        /// <summary>
        /// Direction choices for CalculateBudget. Index 0 raises the periods and any other index
        /// lowers them.
        /// </summary>
        private ObservableCollection<string> _calculationDirectionList { get; set; }
        public ObservableCollection<string> CalculationDirectionList
        {
            get { return _calculationDirectionList; }
            set
            {
                _calculationDirectionList = value;

                RaisePropertyChanged(() => CalculationDirectionList);
            }
        }

        /// <summary>
        /// Read only by CalculateBudget. It is never set in the constructor, so it starts at 0,
        /// which means increase.
        /// </summary>
        private int _calculationDirectionSelectedIndex { get; set; }
        public int CalculationDirectionSelectedIndex
        {
            get { return _calculationDirectionSelectedIndex; }
            set
            {
                _calculationDirectionSelectedIndex = value;

                RaisePropertyChanged(() => CalculationDirectionSelectedIndex);
            }
        }

        /// <summary>
        /// Percentage used by CalculateBudget, in whole percent: 10 means a 10% change.
        /// </summary>
        private decimal _budgetCalcPerc { get; set; }
        public decimal BudgetCalcPerc
        {
            get { return _budgetCalcPerc; }
            set
            {
                _budgetCalcPerc = value;

                RaisePropertyChanged(() => BudgetCalcPerc);
            }
        }

        /// <summary>
        /// Rounds calculated periods to whole units. CalculateBudget checks this flag first, so it
        /// wins when more than one rounding flag is true.
        /// </summary>
        private bool _isWholeNumChecked { get; set; }
        public bool IsWholeNumChecked
        {
            get { return _isWholeNumChecked; }
            set
            {
                _isWholeNumChecked = value;

                RaisePropertyChanged(() => IsWholeNumChecked);
            }
        }

        /// <summary>
        /// Rounds calculated periods to the nearest 0.05; used only when the whole-number flag is
        /// false.
        /// </summary>
        private bool _isFiveChecked { get; set; }
        public bool IsFiveChecked
        {
            get { return _isFiveChecked; }
            set
            {
                _isFiveChecked = value;

                RaisePropertyChanged(() => IsFiveChecked);
            }
        }


        /// <summary>
        /// Rounds calculated periods to two decimals; used only when both other flags are false.
        /// The constructor sets it, so this is the default. With all three false, results are left
        /// unrounded.
        /// </summary>
        private bool _isOneChecked { get; set; }
        public bool IsOneChecked
        {
            get { return _isOneChecked; }
            set
            {
                _isOneChecked = value;

                RaisePropertyChanged(() => IsOneChecked);
            }
        }

        /// <summary>
        /// Account type names for the filter combo, built by GetAccountTypeList with a "--Select--"
        /// entry at position 0.
        /// </summary>
        private List<string> _accountTypeList { get; set; }
        public List<string> AccountTypeList
        {
            get { return _accountTypeList; }
            set
            {
                _accountTypeList = value;

                RaisePropertyChanged(() => AccountTypeList);
            }
        }

        /// <summary>
        /// Position in AccountTypeList. Values above 0 are compared directly against each row's
        /// AccType, and 0 or -1 mean no filter.
        /// </summary>
        private int _accountTypeSelectedIndex { get; set; }
        public int AccountTypeSelectedIndex
        {
            get { return _accountTypeSelectedIndex; }
            set
            {
                _accountTypeSelectedIndex = value;

                RaisePropertyChanged(() => AccountTypeSelectedIndex);

                // Each set rebuilds the grid from the snapshot and clears SearchTextItem, so
                // choosing an account type drops any item search.
                FilterData();
            }
        }

        /// <summary>
        /// Period column titles are month names counted from the current fiscal year start in
        /// system settings. For a year that began in April, PeriodTitle1 is April, PeriodTitle2 is
        /// May and PeriodTitle12 is March. AddMonths handles the move into the next calendar year.
        /// </summary>
        public string PeriodTitle1
        {
            get
            {
              return DateAndTime.MonthName(SettingsCommon.mSysVariables.dteCurrentYearBegan.Month);
            }
        }
        
        public string PeriodTitle2
        {
            get
            {
                return DateAndTime.MonthName(SettingsCommon.mSysVariables.dteCurrentYearBegan.AddMonths(1).Month);
            }
        }

        public string PeriodTitle3
        {
            get
            {
                return DateAndTime.MonthName(SettingsCommon.mSysVariables.dteCurrentYearBegan.AddMonths(2).Month);
            }
        }

        public string PeriodTitle4
        {
            get
            {
                return DateAndTime.MonthName(SettingsCommon.mSysVariables.dteCurrentYearBegan.AddMonths(3).Month);
            }
        }

        public string PeriodTitle5
        {
            get
            {
                return DateAndTime.MonthName(SettingsCommon.mSysVariables.dteCurrentYearBegan.AddMonths(4).Month);
            }
        }

        public string PeriodTitle6
        {
            get
            {
                return DateAndTime.MonthName(SettingsCommon.mSysVariables.dteCurrentYearBegan.AddMonths(5).Month);
            }
        }

        public string PeriodTitle7
        {
            get
            {
                return DateAndTime.MonthName(SettingsCommon.mSysVariables.dteCurrentYearBegan.AddMonths(6).Month);
            }
        }

        public string PeriodTitle8
        {
            get
            {
                return DateAndTime.MonthName(SettingsCommon.mSysVariables.dteCurrentYearBegan.AddMonths(7).Month);
            }
        }

        public string PeriodTitle9
        {
            get
            {
                return DateAndTime.MonthName(SettingsCommon.mSysVariables.dteCurrentYearBegan.AddMonths(8).Month);
            }
        }

        public string PeriodTitle10
        {
            get
            {
                return DateAndTime.MonthName(SettingsCommon.mSysVariables.dteCurrentYearBegan.AddMonths(9).Month);
            }
        }

        public string PeriodTitle11
        {
            get
            {
                return DateAndTime.MonthName(SettingsCommon.mSysVariables.dteCurrentYearBegan.AddMonths(10).Month);
            }
        }

        public string PeriodTitle12
        {
            get
            {
                // The last title is eleven months after the year start, so the twelve titles
                // always cover twelve different months in order.
                return DateAndTime.MonthName(SettingsCommon.mSysVariables.dteCurrentYearBegan.AddMonths(11).Month);
            }
        }


        #endregion


        #region Commands
        /// <summary>
        /// Commands bound by the view. The constructor wires each one to the method of the matching
        /// name in this class.
        /// </summary>
        public RelayCommand LoadDataCommand { get; set; }
        public RelayCommand CalculateBudgetCommand { get; set; }
        public RelayCommand DistributeBudgetCommand { get; set; }
        /// <summary>
        /// Receives the edited grid column object, which AfterEdit casts to a DevExpress BaseColumn
        /// to read its header.
        /// </summary>
        public RelayCommand<object> AfterEditCommand { get; set; }
        public RelayCommand SaveDataCommand { get; set; }

        /// <summary>
        /// Its bool argument picks edit (true, load the selected budget) or new (false, start from
        /// an empty name).
        /// </summary>
        public RelayCommand<bool> NewEdiBudgetCommand { get; set; }
        public RelayCommand DeleteBudgetCommand { get; set; }
        /// <summary>
        /// The string argument is the search text; when it is empty, SearchRow falls back to the
        /// SearchText property.
        /// </summary>
        public RelayCommand<string> SearchCommand { get; set; }
        public RelayCommand CopyBudgetCommand { get; set; }

        public RelayCommand ExportToExcelCommand { get; set; }
        public RelayCommand ImportCommand { get; set; }
        /// <summary>
        /// Its bool argument says whether the picker was confirmed with OK (true) or dismissed
        /// (false).
        /// </summary>
        public RelayCommand<bool> PickBudgetCommand { get; set; }

        public RelayCommand ShowInactiveBudgetsCommand { get; set; }

        #endregion

        #region Events

        /// <summary>
        /// Raised by LoadData for types 0 and 1 so the view can open the budget picker, passing
        /// true for GL and false for department.
        /// </summary>
        public event dlgtOpenBudgetsGLAndDepartmentForm EventOpenBudgetsGLAndDepartmentForm;
        /// <summary>
        /// Raised after NewEdiBudgetClick or CopyBudgetClick has filled the grid, so the view can
        /// close the picker.
        /// </summary>
        public event dlgtCloseBudgetsGLAndDepartmentForm EventCloseBudgetsGLAndDepartmentForm;
        /// <summary>
        /// Raised by ExportToExcelClick only when the grid has rows; the export of the current grid
        /// is left to the subscribing view.
        /// </summary>
        public event DlgtExportToExcelCurrentGrid EventExportToExcelCurrentGrid;
        /// <summary>
        /// Raised by PickBudgetClick with the OK/cancel flag. An OK with no named budget selected
        /// never raises it.
        /// </summary>
        public event dlgtCloseBudgetPicker EventCloseBudgetPicker;

        #endregion

        #endregion

        /// <summary>
        /// Handler shape for opening the picker; its flag is true for GL budgets and false for
        /// department budgets.
        /// </summary>
        public delegate void dlgtOpenBudgetsGLAndDepartmentForm(bool isGLAccount);
        public delegate void dlgtCloseBudgetsGLAndDepartmentForm();
        public delegate void DlgtExportToExcelCurrentGrid();
        /// <summary>
        /// Handler shape for closing the picker; isOk tells the view whether the user confirmed.
        /// </summary>
        public delegate void dlgtCloseBudgetPicker(bool isOk);

        /// <summary>
        /// Builds every collection, wires the commands, sets defaults and fills the three lookup
        /// lists. It also fixes the expected Excel headers, so an import must match the month names
        /// as they were when this instance was created.
        /// </summary>
        public BudgetsTargetsViewModel()
        {
            // Initialize the data access object.
            _budgetsTargetsdb = new DataAccess.Repository.ControlPanel.BudgetsTargetsDB();

            // Initialize collections.
            AcctBudgetEntities = new ObservableCollection<AcctBudgetEntity>();
            // These collections must exist before BudgetItemSelectedIndex is set below, because
            // that setter runs LoadData, which clears and rebuilds them.
            AcctDeptBEntities = new ObservableCollection<AccountsDeptBEntity>();
            AcctBudgetPYEntities = new ObservableCollection<AcctBudgetsLYEntity>();
            AcctDeptBPYEntities = new ObservableCollection<AccountsDeptBLYEntity>();
            CustomerTEntities = new ObservableCollection<CustomersTEntity>();
            SalesPersonsTEntities = new ObservableCollection<SalesPersonsTEntity>();
            BudgetTargetDisplayEntities = new ObservableCollection<BudgetTargetDisplayEntity>();
            OriginalbudgetTargetEntitiesWithoutAcctTypeFilter = new ObservableCollection<BudgetTargetDisplayEntity>();
            InvTEntities = new ObservableCollection<InvTEntity>();
            BudgetTargetsList = new ObservableCollection<string>();
            CalculationDirectionList = new ObservableCollection<string>();
            BudgetEntities = new ObservableCollection<AcctBudgetEntity>();

            // Initialize commands
            LoadDataCommand = new RelayCommand(LoadData);
            CalculateBudgetCommand = new RelayCommand(CalculateBudget);
            DistributeBudgetCommand = new RelayCommand(DistributeBudget);
            AfterEditCommand = new RelayCommand<object>(AfterEdit);
            SaveDataCommand = new RelayCommand(SaveData);
            NewEdiBudgetCommand = new RelayCommand<bool>(NewEdiBudgetClick);
            DeleteBudgetCommand = new RelayCommand(DeleteBudgetClick);
            SearchCommand = new RelayCommand<string>(SearchRow);
            CopyBudgetCommand = new RelayCommand(CopyBudgetClick);
            ExportToExcelCommand = new RelayCommand(ExportToExcelClick);
            ImportCommand = new RelayCommand(ImportClick);
            PickBudgetCommand = new RelayCommand<bool>(PickBudgetClick);
            ShowInactiveBudgetsCommand = new RelayCommand(ShowInactiveBudgetsClick);
            
            AccountTypeList = new List<string>();
            
            // Setting the type index runs LoadData and, through AccountTypeSelectedIndex,
            // FilterData; -1 matches no case in LoadData's switch, so the grid stays empty and no
            // picker event is raised.
            BudgetItemSelectedIndex = -1;
            // Set after LoadData, which sets it to 0, so the account-type combo ends with no
            // selection; FilterData treats -1 like 0 and shows every snapshot row.
            AccountTypeSelectedIndex = -1;
            // Default calculation step of 10%, so a first CalculateBudget multiplies by 1.10 when
            // raising or by 0.90 when lowering.
            BudgetCalcPerc = (decimal) 10.00;
            // Makes two-decimal rounding the default for CalculateBudget.
            IsOneChecked = true;

            GetBudgetTargetList();
            GetAccountTypeList();
            GetCalculationDirectionList();
            
            // Headers that ImportClick expects in the first 14 sheet columns, in order: Item,
            // Description, then the twelve current month titles. Status is at index 14, which the
            // import check stops before.
            _arrayFields = new[]
            {
                "Item",
                "Description",
                PeriodTitle1,
                PeriodTitle2,
                PeriodTitle3,
                PeriodTitle4,
                PeriodTitle5,
                PeriodTitle6,
                PeriodTitle7,
                PeriodTitle8,
                PeriodTitle9,
                PeriodTitle10,
                PeriodTitle11,
                PeriodTitle12,
                "Status"
            };

            // Older header names with the same positions as _arrayFields; ImportClick renames
            // columns with these names to the month titles before comparing, so sheets with
            // Period1 to Period12 headers are still accepted.
            _arrayFieldsOld = new[]
            {
                "Item",
                "Description",
                "Period1",
                "Period2",
                "Period3",
                "Period4",
                "Period5",
                "Period6",
                "Period7",
                "Period8",
                "Period9",
                "Period10",
                "Period11",
                "Period12",
                "Status"
            };
        }


        /// <summary>
        /// Saves the grid according to the selected type. GL and department budgets go through
        /// SaveBudget as a named budget built from the unfiltered snapshot, and target types go to
        /// SaveBudgets with the grid's current rows and the type index. The success message is
        /// shown only when the awaited save finishes without throwing; any exception goes to the
        /// error dialog.
        /// </summary>
        public async void SaveData()
        {
            try
            {
                if (BudgetItemSelectedIndex == 0 || BudgetItemSelectedIndex == 1)
                {
                    await SaveBudget();
                }
                else
                {
                    // Target types 2 to 4 save BudgetTargetDisplayEntities as it is now, so the
                    // rows passed are the ones that the account-type filter and item search leave
                    // visible.
                    await _budgetsTargetsdb.SaveBudgets(BudgetTargetDisplayEntities, BudgetItemSelectedIndex);
                }

           var act =  BudgetTargetDisplayEntities.Count(a => a.Period1 + a.Period2 + a.Period3 + a.Period4 + a.Period5 + a.Period6 + a.Period7 + a.Period8 + a.Period9 + a.Period10 + a.Period11 + a.Period12 > 0);
                // Shown only after the awaited save has returned without an exception.
                MessageBox.Show("Saved Budgets / Targets.", SystemVariables.ApplicationProductName,
                    MessageBoxButton.OK, MessageBoxImage.Asterisk);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Called after a grid cell edit. When the edited column is anything but Budget, every
        /// row's Budget is reset to the sum of its twelve periods. An edit to Budget itself changes
        /// no periods, so the two stay apart until DistributeBudget spreads the new total.
        /// </summary>
        public void AfterEdit(object FieldName)
        {
            try
            {
                // The argument must be a DevExpress BaseColumn; any other object makes the cast
                // throw, and the error dialog shows the exception.
                if (((DevExpress.Xpf.Grid.BaseColumn)FieldName).Header.ToString() != "Budget")
                {
                    foreach (var data in BudgetTargetDisplayEntities)
                    {
                        // Every row is recomputed, not just the edited one, which keeps Budget
                        // equal to the period total across the whole grid after any period change.
                        data.Budget = data.Period1 + data.Period2 + data.Period3 + data.Period4 + data.Period5 + data.Period6 + data.Period7 + data.Period8 + data.Period9 + data.Period10 + data.Period11 + data.Period12;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Spreads each row's Budget evenly over twelve periods at two decimals and puts the
        /// rounding remainder in period 12, so the periods add back exactly to Budget.
        /// </summary>
        public void DistributeBudget()
        {
            try
            {
                foreach (var data in BudgetTargetDisplayEntities)
                {
                    // Example: a Budget of 1000 gives 1000 / 12 = 83.333..., which rounds to 83.33
                    // for periods 1 to 11. Math.Round on decimal uses banker's rounding, so an
                    // exact midpoint such as 0.125 becomes 0.12.
                    var budget = Math.Round(data.Budget / 12, 2);
                    data.Period1 = budget;
                    data.Period2 = budget;
                    data.Period3 = budget;
                    data.Period4 = budget;
                    data.Period5 = budget;
                    data.Period6 = budget;
                    data.Period7 = budget;
                    data.Period8 = budget;
                    data.Period9 = budget;
                    data.Period10 = budget;
                    data.Period11 = budget;
                    // The last period takes what is left: 1000 - 83.33 * 11 = 1000 - 916.63 =
                    // 83.37, so the twelve periods add up to 1000.
                    data.Period12 = data.Budget - budget * 11;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }


        /// <summary>
        /// Scales every period of every grid row up or down by BudgetCalcPerc percent, rounds each
        /// result according to the rounding flags, then sets Budget to the new sum. It works on the
        /// rows currently shown, and since they are shared with the snapshot, the change is kept
        /// when filters are cleared.
        /// </summary>
        public void CalculateBudget()
        {
            try
            {
                // Turns the whole-percent input into a fraction: 10 becomes 0.10, giving a
                // multiplier of 1.10 to raise or 0.90 to lower.
                var totalPerc = BudgetCalcPerc / 100;

                foreach (var data in BudgetTargetDisplayEntities)
                {
                    // Direction index 0 raises the value: a period of 100 becomes 110 at 10%. Any
                    // other index takes the else branch and lowers it, so 100 becomes 90.
                    if (CalculationDirectionSelectedIndex == 0)
                    {
                        data.Period1 = (1+totalPerc)* data.Period1;
                        data.Period2 = (1 + totalPerc) * data.Period2;
                        data.Period3 = (1 + totalPerc) * data.Period3;
                        data.Period4 = (1 + totalPerc) * data.Period4;
                        data.Period5 = (1 + totalPerc) * data.Period5;
                        data.Period6 = (1 + totalPerc) * data.Period6;
                        data.Period7 = (1 + totalPerc) * data.Period7;
                        data.Period8 = (1 + totalPerc) * data.Period8;
                        data.Period9 = (1 + totalPerc) * data.Period9;
                        data.Period10 = (1 + totalPerc) * data.Period10;
                        data.Period11 = (1 + totalPerc) * data.Period11;
                        data.Period12 = (1 + totalPerc) * data.Period12;
                    }
                    else
                    {
                        data.Period1 = (1 - totalPerc) * data.Period1;
                        data.Period2 = (1 - totalPerc) * data.Period2;
                        data.Period3 = (1 - totalPerc) * data.Period3;
                        data.Period4 = (1 - totalPerc) * data.Period4;
                        data.Period5 = (1 - totalPerc) * data.Period5;
                        data.Period6 = (1 - totalPerc) * data.Period6;
                        data.Period7 = (1 - totalPerc) * data.Period7;
                        data.Period8 = (1 - totalPerc) * data.Period8;
                        data.Period9 = (1 - totalPerc) * data.Period9;
                        data.Period10 = (1 - totalPerc) * data.Period10;
                        data.Period11 = (1 - totalPerc) * data.Period11;
                        data.Period12 = (1 - totalPerc) * data.Period12;
                    }

                    // Rounding flags are checked in a fixed order, whole number, then 0.05, then
                    // two decimals, so only the first true flag takes effect. Example for whole
                    // numbers: 110.4 becomes 110.
                    if (IsWholeNumChecked)
                    {
                        data.Period1 = Math.Round(data.Period1, 0);
                        data.Period2 = Math.Round(data.Period2, 0);
                        data.Period3 = Math.Round(data.Period3, 0);
                        data.Period4 = Math.Round(data.Period4, 0);
                        data.Period5 = Math.Round(data.Period5, 0);
                        data.Period6 = Math.Round(data.Period6, 0);
                        data.Period7 = Math.Round(data.Period7, 0);
                        data.Period8 = Math.Round(data.Period8, 0);
                        data.Period9 = Math.Round(data.Period9, 0);
                        data.Period10 = Math.Round(data.Period10, 0);
                        data.Period11 = Math.Round(data.Period11, 0);
                        data.Period12 = Math.Round(data.Period12, 0);
                    }
                    else if (IsFiveChecked)
                    {
                        // The 0.05 rounding first rounds to cents, then rounds to the nearest
                        // multiple of 0.05. For 12.37: 12.37 / 0.05 = 247.4, which rounds to 247,
                        // and 247 * 0.05 = 12.35. For 12.375: cents give 12.38 under banker's
                        // rounding, 12.38 / 0.05 = 247.6 rounds to 248, and the result is 12.40.
                        data.Period1 = Math.Round(data.Period1, 2);
                        data.Period1 = (Math.Round(data.Period1 / (decimal) 0.05, 0)) * (decimal) 0.05;

                        data.Period2 = Math.Round(data.Period2, 2);
                        data.Period2 = (Math.Round(data.Period2 / (decimal)0.05, 0)) * (decimal)0.05;

                        data.Period3 = Math.Round(data.Period3, 2);
                        data.Period3 = (Math.Round(data.Period3 / (decimal)0.05, 0)) * (decimal)0.05;

                        data.Period4 = Math.Round(data.Period4, 2);
                        data.Period4 = (Math.Round(data.Period4 / (decimal)0.05, 0)) * (decimal)0.05;

                        data.Period5 = Math.Round(data.Period5, 2);
                        data.Period5 = (Math.Round(data.Period5 / (decimal)0.05, 0)) * (decimal)0.05;

                        data.Period6 = Math.Round(data.Period6, 2);
                        data.Period6 = (Math.Round(data.Period6 / (decimal)0.05, 0)) * (decimal)0.05;

                        data.Period7 = Math.Round(data.Period7, 2);
                        data.Period7 = (Math.Round(data.Period7 / (decimal)0.05, 0)) * (decimal)0.05;

                        data.Period8 = Math.Round(data.Period8, 2);
                        data.Period8 = (Math.Round(data.Period8 / (decimal)0.05, 0)) * (decimal)0.05;

                        data.Period9 = Math.Round(data.Period9, 2);
                        data.Period9 = (Math.Round(data.Period9 / (decimal)0.05, 0)) * (decimal)0.05;

                        data.Period10 = Math.Round(data.Period10, 2);
                        data.Period10 = (Math.Round(data.Period10 / (decimal)0.05, 0)) * (decimal)0.05;

                        data.Period11 = Math.Round(data.Period11, 2);
                        data.Period11 = (Math.Round(data.Period11 / (decimal)0.05, 0)) * (decimal)0.05;

                        data.Period12 = Math.Round(data.Period12, 2);
                        data.Period12 = (Math.Round(data.Period12 / (decimal)0.05, 0)) * (decimal)0.05;
                    }
                    else if (IsOneChecked)
                    {
                        // Two-decimal rounding, the default because the constructor sets
                        // IsOneChecked. 98.765 becomes 98.76 under banker's rounding, since it is
                        // a midpoint and 6 is even.
                        data.Period1 = Math.Round(data.Period1, 2);
                        data.Period2 = Math.Round(data.Period2, 2);
                        data.Period3 = Math.Round(data.Period3, 2);
                        data.Period4 = Math.Round(data.Period4, 2);
                        data.Period5 = Math.Round(data.Period5, 2);
                        data.Period6 = Math.Round(data.Period6, 2);
                        data.Period7 = Math.Round(data.Period7, 2);
                        data.Period8 = Math.Round(data.Period8, 2);
                        data.Period9 = Math.Round(data.Period9, 2);
                        data.Period10 = Math.Round(data.Period10, 2);
                        data.Period11 = Math.Round(data.Period11, 2);
                        data.Period12 = Math.Round(data.Period12, 2);
                    }

                    // Budget is recomputed after rounding, so it equals the sum of the rounded
                    // periods rather than the old total scaled by the percentage.
                    data.Budget = data.Period1 + data.Period2 + data.Period3 + data.Period4 + data.Period5 + data.Period6 + data.Period7 + data.Period8 + data.Period9 + data.Period10 + data.Period11 + data.Period12;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Resets the screen for the current type index and loads its rows. Types 0 and 1 only show
        /// the detail section and ask the view to open the budget picker. Types 2 to 4 fetch their
        /// targets, map them into display rows with Budget set to the period sum, and snapshot them
        /// for filtering.
        /// </summary>
        public async void LoadData()
        {
            // Setting this runs FilterData, which also clears SearchTextItem, so any account-type
            // filter and item search from the previous type are dropped before the new rows
            // arrive.
            AccountTypeSelectedIndex = 0;
            // Clears whatever instance FilterData just assigned, so the grid is empty during the
            // awaited fetch below.
            BudgetTargetDisplayEntities.Clear();
            IsBudgetDetailSectionVisible = false;
            BudgetName = string.Empty;
            BudgetDescription = string.Empty;
            IsInactive = false;
            // Runs after name and description are emptied; for types 0 and 1 that disables Save
            // until both are entered again, and for other types Save stays enabled.
            SaveButtonValidation();

            switch (BudgetItemSelectedIndex)
            {
                //GL Account
                case 0:
                    // GL and department rows are not loaded here; they arrive once the user picks
                    // or creates a budget, through NewEdiBudgetClick or CopyBudgetClick. The
                    // snapshot is not rebuilt in these two cases.
                    IsBudgetDetailSectionVisible = true;
                    if (EventOpenBudgetsGLAndDepartmentForm != null)
                    {
                        EventOpenBudgetsGLAndDepartmentForm(true);
                    }
                    break;
                //Department
                case 1:
                    IsBudgetDetailSectionVisible = true;
                    if (EventOpenBudgetsGLAndDepartmentForm != null)
                    {
                        EventOpenBudgetsGLAndDepartmentForm(false);
                    }
                    break;
                //Customer
                case 2:
                    // If the fetch fails, GetCustomersT shows the error itself and leaves
                    // CustomerTEntities unchanged, so the loop below uses whatever the collection
                    // held before.
                    await GetCustomersT();
                    foreach (var data in CustomerTEntities)
                        BudgetTargetDisplayEntities.Add(new BudgetTargetDisplayEntity
                        {
                            GLNumber = data.CustName,
                            Desc = data.CustDesc,
                            Budget = data.Period1 + data.Period2 + data.Period3 + data.Period4 + data.Period5 + data.Period6 + data.Period7 + data.Period8 + data.Period9 + data.Period10 + data.Period11 + data.Period12,
                            Period1 = data.Period1,
                            Period2 = data.Period2,
                            Period3 = data.Period3,
                            Period4 = data.Period4,
                            Period5 = data.Period5,
                            Period6 = data.Period6,
                            Period7 = data.Period7,
                            Period8 = data.Period8,
                            Period9 = data.Period9,
                            Period10 = data.Period10,
                            Period11 = data.Period11,
                            Period12 = data.Period12
                        });
                    // Snapshot taken from the finished grid, so later account-type filtering and
                    // item searches have the full customer list to work from.
                    OriginalbudgetTargetEntitiesWithoutAcctTypeFilter = new ObservableCollection<BudgetTargetDisplayEntity>(BudgetTargetDisplayEntities);
                    break;
                //Sales person
                case 3:
                    await GetSalesPersonsT();
                    foreach (var data in SalesPersonsTEntities)
                        BudgetTargetDisplayEntities.Add(new BudgetTargetDisplayEntity
                        {
                            GLNumber = data.SalesName,
                            Desc = data.SalesPersonDesc,
                            Budget = data.Period1 + data.Period2 + data.Period3 + data.Period4 + data.Period5 + data.Period6 + data.Period7 + data.Period8 + data.Period9 + data.Period10 + data.Period11 + data.Period12,
                            Period1 = data.Period1,
                            Period2 = data.Period2,
                            Period3 = data.Period3,
                            Period4 = data.Period4,
                            Period5 = data.Period5,
                            Period6 = data.Period6,
                            Period7 = data.Period7,
                            Period8 = data.Period8,
                            Period9 = data.Period9,
                            Period10 = data.Period10,
                            Period11 = data.Period11,
                            Period12 = data.Period12
                        });
                    OriginalbudgetTargetEntitiesWithoutAcctTypeFilter = new ObservableCollection<BudgetTargetDisplayEntity>(BudgetTargetDisplayEntities);
                    break;
                //Inventory
                case 4:
                    await GetInvT();
                    foreach (var data in InvTEntities)
                        BudgetTargetDisplayEntities.Add(new BudgetTargetDisplayEntity
                        {
                            GLNumber = data.PartNumber,
                            Desc = data.Desc,
                            Budget = data.Period1 + data.Period2 + data.Period3 + data.Period4 + data.Period5 + data.Period6 + data.Period7 + data.Period8 + data.Period9 + data.Period10 + data.Period11 + data.Period12,
                            Period1 = data.Period1,
                            Period2 = data.Period2,
                            Period3 = data.Period3,
                            Period4 = data.Period4,
                            Period5 = data.Period5,
                            Period6 = data.Period6,
                            Period7 = data.Period7,
                            Period8 = data.Period8,
                            Period9 = data.Period9,
                            Period10 = data.Period10,
                            Period11 = data.Period11,
                            Period12 = data.Period12
                        });
                    OriginalbudgetTargetEntitiesWithoutAcctTypeFilter = new ObservableCollection<BudgetTargetDisplayEntity>(BudgetTargetDisplayEntities);
                    break;
            }
        }

        /// <summary>
        /// Fills the type selector from the BudgetTargetTypes descriptions; any failure is shown in
        /// the error dialog and the list keeps its previous contents.
        /// </summary>
        public void GetBudgetTargetList()
        {
            try
            {
                BudgetTargetsList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<BudgetTargetTypes>());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Fills the direction selector from the CalculationDirection descriptions. CalculateBudget
        /// treats position 0 as increase and every other position as decrease.
        /// </summary>
        public void GetCalculationDirectionList()
        {
            try
            {
                CalculationDirectionList = new ObservableCollection<string>(CommonFunctions.GetListOfDescription<CalculationDirection>());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #region CY|PY Methods
        /// <summary>
        /// Loads current-year GL rows into AcctBudgetEntities. Like the other loaders in this
        /// region, it shows any exception itself and returns normally, so callers that await it go
        /// on with the collection unchanged.
        /// </summary>
        public async Task GetAcctBudgets()
        {
            try
            {
                var acctBudgetEntities = await _budgetsTargetsdb.GetAllAccountsCY();
                AcctBudgetEntities = new ObservableCollection<AcctBudgetEntity>(acctBudgetEntities);

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Loads prior-year GL rows into AcctBudgetPYEntities; a failure leaves the previous
        /// collection in place.
        /// </summary>
        public async Task GetAcctBudgetsPY()
        {
            try
            {
                var acctBudgetPYEntities = await _budgetsTargetsdb.GetAllAccountsPY();

                AcctBudgetPYEntities = new ObservableCollection<AcctBudgetsLYEntity>(acctBudgetPYEntities);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Loads every department budget row into AcctDeptBEntities; a failure leaves the previous
        /// collection in place.
        /// </summary>
        public async Task GetAcctDepatB()
        {
            try
            {
                var accountsDeptBEntities = await _budgetsTargetsdb.GetAllDepartmentsBudgets();

                AcctDeptBEntities = new ObservableCollection<AccountsDeptBEntity>(accountsDeptBEntities);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Loads prior-year department rows into AcctDeptBPYEntities; a failure leaves the previous
        /// collection in place.
        /// </summary>
        public async Task GetAcctDepatBPY()
        {
            try
            {
                var accountsDeptBEntities = await _budgetsTargetsdb.GetAllDepartmentsBudgetsPY();

                AcctDeptBPYEntities = new ObservableCollection<AccountsDeptBLYEntity>(accountsDeptBEntities);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Loads customer targets into CustomerTEntities for LoadData case 2.
        /// </summary>
        public async Task GetCustomersT()
        {
            try
            {
                var customersTEntities = await _budgetsTargetsdb.GetAllCustomerTargets();

                CustomerTEntities = new ObservableCollection<CustomersTEntity>(customersTEntities);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Loads sales person targets into SalesPersonsTEntities for LoadData case 3.
        /// </summary>
        public async Task GetSalesPersonsT()
        {
            try
            {
                var salesPersonsTEntities = await _budgetsTargetsdb.GetAllSalesPersonsTargets();

                SalesPersonsTEntities = new ObservableCollection<SalesPersonsTEntity>(salesPersonsTEntities);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Loads inventory targets into InvTEntities for LoadData case 4.
        /// </summary>
        public async Task GetInvT()
        {
            try
            {
                var invTEntities = await _budgetsTargetsdb.GetAllInventoryTargets();

                InvTEntities = new ObservableCollection<InvTEntity>(invTEntities);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion

        #region GL- Dept Budget Load|New|Edit

        #region Fields
        
        /// <summary>
        /// Whether the next SaveBudget updates an existing named budget (true) or creates one
        /// (false). New and Copy set it to false, Edit sets it to true, and a successful SaveBudget
        /// sets it to true so that saving again goes through as an update.
        /// </summary>
        private bool _isEdit;

        #endregion

        #region Properties
        /// <summary>
        /// Fills the picker list with named GL or department budgets, chosen by IsGLAccount. The
        /// default true includes inactive budgets; passing false keeps only rows where IsInactive
        /// is false. It is async void, so callers such as SaveBudget and DeleteBudgetClick continue
        /// before the list is refreshed.
        /// </summary>
        public async void LoadGLDeptBudgetData(bool isShowInctive = true)
        {
            try
            {
                var acctBudgetEntities = await _budgetsTargetsdb.GetAllBudgetsList(IsGLAccount);
                BudgetEntities = new ObservableCollection<AcctBudgetEntity>(acctBudgetEntities);

                // Calls without an argument, as in SaveBudget and DeleteBudgetClick, include
                // inactive budgets whatever value the ShowInactiveBudgetsClick toggle holds.
                if (!isShowInctive)
                {
                    BudgetEntities = new ObservableCollection<AcctBudgetEntity>(BudgetEntities.Where(X => X.IsInactive == false));
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// The picker's list of named budgets; it is replaced as a whole each time the list is
        /// loaded.
        /// </summary>
        private ObservableCollection<AcctBudgetEntity> _budgetEntities;

        public ObservableCollection<AcctBudgetEntity> BudgetEntities
        {
            get { return _budgetEntities; }
            set
            {
                _budgetEntities = value;

                RaisePropertyChanged(() => BudgetEntities);
            }
        }

        /// <summary>
        /// The budget selected in the picker. NewEdiBudgetClick (edit), CopyBudgetClick and
        /// DeleteBudgetClick all work on this entry.
        /// </summary>
        private AcctBudgetEntity _selectedBudgetEntity;

        public AcctBudgetEntity SelectedBudgetEntity
        {
            get { return _selectedBudgetEntity; }
            set
            {
                _selectedBudgetEntity = value;

                RaisePropertyChanged(() => SelectedBudgetEntity);

                // OK is enabled only when a budget with a non-empty name is selected, which is the
                // same test PickBudgetClick applies before raising the close event.
                if(SelectedBudgetEntity != null && !string.IsNullOrEmpty(SelectedBudgetEntity.BudgetName))
                {
                    IsOkEnablePicker = true;
                }
                else
                {
                    IsOkEnablePicker = false;
                }
            }
        }

        /// <summary>
        /// Picker search text; setting it moves the selection to the first matching budget.
        /// </summary>
        private string _searchText;

        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                // The search runs before the change notification and receives the new value
                // directly; an empty value selects the first budget in the full list.
                SearchRow(SearchText);
                RaisePropertyChanged(() => SearchText);
            }
        }

        /// <summary>
        /// Name of the GL or department budget being edited; it is passed to SaveMultiBudgets and,
        /// in NewEdiBudgetClick, used to fetch that budget's rows.
        /// </summary>
        private string _budgetName;

        public string BudgetName
        {
            get { return _budgetName; }
            set
            {
                _budgetName = value;
                RaisePropertyChanged(() => BudgetName);

                // Every change re-evaluates Save, since types 0 and 1 need both name and
                // description.
                SaveButtonValidation();
            }
        }

        /// <summary>
        /// Description of the named budget, saved with it; changes also re-evaluate Save.
        /// </summary>
        private string _budgetDescription;

        public string BudgetDescription
        {
            get { return _budgetDescription; }
            set
            {
                _budgetDescription = value;
                RaisePropertyChanged(() => BudgetDescription);

                SaveButtonValidation();
            }
        }
        
        /// <summary>
        /// Visible only for types 0 and 1. LoadData hides it first and shows it again for those two
        /// cases.
        /// </summary>
        private bool _isBudgetDetailSectionVisible{ get; set; }
        public bool IsBudgetDetailSectionVisible
        {
            get { return _isBudgetDetailSectionVisible; }
            set
            {
                _isBudgetDetailSectionVisible = value;
                RaisePropertyChanged(() => IsBudgetDetailSectionVisible);
            }
        }
        
        /// <summary>
        /// Written only by SaveButtonValidation.
        /// </summary>
        private bool _isSaveButtonEnabled;

        public bool IsSaveButtonEnabled
        {
            get { return _isSaveButtonEnabled; }
            set
            {
                _isSaveButtonEnabled = value;
                RaisePropertyChanged(() => IsSaveButtonEnabled);
            }
        }

        /// <summary>
        /// Grid item search text; only its property setter and the search methods use it.
        /// </summary>
        private string _searchTextItem;
        /// <summary>
        /// Expected import headers with the current month titles, filled by the constructor.
        /// </summary>
        private string[] _arrayFields;
        /// <summary>
        /// Legacy import headers with Period1 to Period12 in the month positions, used to rename
        /// old sheets' columns.
        /// </summary>
        private string[] _arrayFieldsOld;
        /// <summary>
        /// Backing field for IsOkEnablePicker, kept in step with SelectedBudgetEntity by that
        /// property's setter.
        /// </summary>
        private bool _isOkEnablePicker;

        public bool IsOkEnablePicker
        {
            get { return _isOkEnablePicker; }
            set
            {
                _isOkEnablePicker = value;
                RaisePropertyChanged(() => IsOkEnablePicker);
            }
        }

        /// <summary>
        /// Item search over the grid. Each set rebuilds the grid from the snapshot, matching
        /// GLNumber or Desc and keeping any account-type filter.
        /// </summary>
        public string SearchTextItem
        {
            get { return _searchTextItem; }
            set
            {
                _searchTextItem = value;
                RaisePropertyChanged(() => SearchTextItem);

                // The search runs after the change notification, so SearchGridData reads the new
                // value from the property.
                SearchGridData();
            }
        }

        /// <summary>
        /// Inactive flag of the named budget being edited; it is saved with the budget through
        /// SaveMultiBudgets.
        /// </summary>
        private bool _isInactive;

        public bool IsInactive
        {
            get { return _isInactive; }
            set
            {
                _isInactive = value;
                RaisePropertyChanged(() => IsInactive);
            }
        }
        
        #endregion


        #region Methods

        //Edit-New, Budget-Department
        public async void NewEdiBudgetClick(bool isEdit)
        {
            try
            {
                // The edit mode is recorded before the selection check, so an edit request with no
                // selection still leaves _isEdit true while the grid stays empty.
                _isEdit = isEdit;
                BudgetTargetDisplayEntities.Clear();

                // A new budget starts with an empty name, description and inactive flag, and that
                // empty name is then used for the row query below.
                if (!isEdit)
                {
                    BudgetName = String.Empty;
                    BudgetDescription = String.Empty;
                    IsInactive = false;
                }
                else
                {
                    // With no budget selected, edit stops here after the grid has already been
                    // cleared, and the picker stays open because the close event below is never
                    // raised.
                    if (SelectedBudgetEntity == null)
                        return;

                    BudgetName = SelectedBudgetEntity.BudgetName;
                    BudgetDescription = SelectedBudgetEntity.BudgetDesc;
                    IsInactive = SelectedBudgetEntity.IsInactive;
                } 

                // GL rows keep their GLNumber. Department rows put AcctDept in the GLNumber
                // column, so the search, filter and import code can treat both kinds the same way.
                if (IsGLAccount)
                {
                    // A failed fetch is shown inside GetGLBudgets and the loop then maps whatever
                    // AcctBudgetEntities held before.
                    await GetGLBudgets(BudgetName);
                    foreach (var data in AcctBudgetEntities)
                    {
                        BudgetTargetDisplayEntities.Add(new BudgetTargetDisplayEntity
                        {
                            GLNumber = data.GLNumber,
                            Desc = data.Desc,
                            AccType = data.AccType,
                            Budget =
                                data.Period1 + data.Period2 + data.Period3 + data.Period4 + data.Period5 + data.Period6 +
                                data.Period7 + data.Period8 + data.Period9 + data.Period10 + data.Period11 +
                                data.Period12,
                            Period1 = data.Period1,
                            Period2 = data.Period2,
                            Period3 = data.Period3,
                            Period4 = data.Period4,
                            Period5 = data.Period5,
                            Period6 = data.Period6,
                            Period7 = data.Period7,
                            Period8 = data.Period8,
                            Period9 = data.Period9,
                            Period10 = data.Period10,
                            Period11 = data.Period11,
                            Period12 = data.Period12
                        });
                    }
                }
                else
                {
                    // Department rows for the chosen name; AccType is carried across so the
                    // account-type filter also works for departments.
                    await GetDeptBudgets(BudgetName);
                    foreach (var data in AcctDeptBEntities)
                    {
                        BudgetTargetDisplayEntities.Add(new BudgetTargetDisplayEntity
                        {
                            GLNumber = data.AcctDept,
                            Desc = data.Desc,
                            AccType = data.AccType,
                            Budget =
                                data.Period1 + data.Period2 + data.Period3 + data.Period4 + data.Period5 + data.Period6 +
                                data.Period7 + data.Period8 + data.Period9 + data.Period10 + data.Period11 +
                                data.Period12,
                            Period1 = data.Period1,
                            Period2 = data.Period2,
                            Period3 = data.Period3,
                            Period4 = data.Period4,
                            Period5 = data.Period5,
                            Period6 = data.Period6,
                            Period7 = data.Period7,
                            Period8 = data.Period8,
                            Period9 = data.Period9,
                            Period10 = data.Period10,
                            Period11 = data.Period11,
                            Period12 = data.Period12
                        });
                    }
                }

                // Runs after the name and description are set, so an edited budget that already
                // has both can be saved at once.
                SaveButtonValidation();

                // Closing the picker comes after the grid is filled, so the view shows the loaded
                // rows when the picker disappears.
                if (EventCloseBudgetsGLAndDepartmentForm != null)
                {
                    EventCloseBudgetsGLAndDepartmentForm();
                }

                // The snapshot is taken last, from the finished grid, and becomes the source for
                // filtering, searching and SaveBudget.
                OriginalbudgetTargetEntitiesWithoutAcctTypeFilter = new ObservableCollection<BudgetTargetDisplayEntity>(
                    BudgetTargetDisplayEntities);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Closes the picker through EventCloseBudgetPicker. Cancel (false) always closes, while OK
        /// (true) closes only when a budget with a non-empty name is selected; otherwise the call
        /// does nothing and the picker stays open.
        /// </summary>
        public void PickBudgetClick(bool isOk)
        {
            try
            {
                // Checks the same rule as IsOkEnablePicker, so an OK that gets past a disabled
                // button still cannot close without a valid selection.
                if (isOk)
                {
                    if (SelectedBudgetEntity == null || string.IsNullOrEmpty(SelectedBudgetEntity.BudgetName))
                    {
                        return;
                    }
                }

                if (EventCloseBudgetPicker != null)
                {
                    EventCloseBudgetPicker(isOk);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }


        /// <summary>
        /// Fetches the GL rows of the named budget into AcctBudgetEntities. NewEdiBudgetClick and
        /// CopyBudgetClick rely on this property after the await, and a failure leaves it
        /// unchanged.
        /// </summary>
        public async Task GetGLBudgets(string BudgetName)
        {
            try
            {
                var acctBudgetEntities = await _budgetsTargetsdb.GetGLBudgets(BudgetName);
                AcctBudgetEntities = new ObservableCollection<AcctBudgetEntity>(acctBudgetEntities);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        
        /// <summary>
        /// Fetches the department rows of the named budget into AcctDeptBEntities, with the same
        /// rule on failure as GetGLBudgets.
        /// </summary>
        public async Task GetDeptBudgets(string BudgetName)
        {
            try
            {
                var accountsDeptBEntities = await _budgetsTargetsdb.GetDeptBudgets(BudgetName);
                AcctDeptBEntities = new ObservableCollection<AccountsDeptBEntity>(accountsDeptBEntities);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Search on BudgetEntities using SearchText
        /// </summary>
        /// <param name="searchText"></param>
        private void SearchRow(string searchText)
        {
            // An empty argument, such as a SearchCommand with no parameter, falls back to the
            // SearchText property.
            if (string.IsNullOrEmpty(searchText))
                searchText = SearchText;

            if (BudgetEntities != null)
            {
                var index = BudgetEntities.IndexOf(SelectedBudgetEntity);
                ObservableCollection<AcctBudgetEntity> payMethodEntities;

                // The match is case-insensitive and looks anywhere in BudgetName: a search for
                // "ops" matches "OpsPlan". BudgetEntities itself is never filtered; the search
                // only moves the selection.
                if (!string.IsNullOrEmpty(searchText))
                {
                    searchText = searchText.ToLower();
                    payMethodEntities = new ObservableCollection<AcctBudgetEntity>(BudgetEntities.Where(x => x.BudgetName.ToLower().Contains(searchText)));
                }
                else
                {
                    payMethodEntities = new ObservableCollection<AcctBudgetEntity>(BudgetEntities);
                }

                // The first match becomes selected, which also updates IsOkEnablePicker through
                // the property setter; with no match the selection becomes null and OK is
                // disabled.
                SelectedBudgetEntity = payMethodEntities.Any() ? payMethodEntities[0] : null;
            }
        }

        /// <summary>
        /// Deletes the selected named budget after a capex check and a Yes/No confirmation, then
        /// reloads the picker list. A SQL error number 2627 gets its own warning dialog, and other
        /// SQL errors are shown as they are.
        /// </summary>
        private async void DeleteBudgetClick()
        {
            try
            {
                if (SelectedBudgetEntity != null)
                {

                    // Awaited before the confirmation prompt, so an exception from this check goes
                    // to the outer catch and the user is never asked to confirm.
                    await _budgetsTargetsdb.CheckBudgetIsCapexBudget(SelectedBudgetEntity.BudgetName);

                    // Answering No returns without any call to the database.
                    if (
                        MessageBox.Show("Are you sure you want to remove this item?",
                                SystemVariables.ApplicationProductName, MessageBoxButton.YesNo,
                                MessageBoxImage.Question) == MessageBoxResult.No)
                    {
                        return;
                    }

                    // The name is copied before the awaited delete so the call uses the budget
                    // confirmed here, whatever the selection is afterwards.
                    var budgetName = SelectedBudgetEntity.BudgetName;

                    try
                    {
                        // IsGLAccount decides whether the GL or the department budget with this
                        // name is deleted.
                        await _budgetsTargetsdb.DeleteMultiBudget(IsGLAccount, budgetName);

                        // Reloads without an argument, so inactive budgets are listed as well. It
                        // is not awaited, so the list refreshes after this method returns.
                        LoadGLDeptBudgetData();
                    }
                    catch (SqlException sqlEx)
                    {
                        // SQL Server error 2627 is a unique or primary key constraint violation;
                        // it gets a fixed title and message shown as a warning instead of the raw
                        // exception.
                        if (sqlEx.Number == 2627)
                        {
                            ErrorDialog.ShowDialog(new Exception(), ExceptionTitle._2627SQLTitle,
                                    ExceptionMessage._2627SQLMessage, "", MessageType.Warning);
                        }
                        else
                        {
                            ErrorDialog.ShowDialog(sqlEx);
                        }
                    }


                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        
        /// <summary>
        /// Copy Budget
        /// </summary>
        private async void CopyBudgetClick()
        {
            // Copy starts like a new budget, with _isEdit false and an empty name, so the next
            // save creates a new budget under the name the user enters instead of overwriting the
            // source.
            _isEdit = false;
            BudgetTargetDisplayEntities.Clear();
            BudgetName = String.Empty;
            BudgetDescription = String.Empty;
            IsInactive = false;

            // With nothing selected the method stops after clearing the grid and the fields, and
            // the picker is not closed.
            if (SelectedBudgetEntity == null)
                return;

            if (IsGLAccount)
            {
               // Rows are fetched under the selected budget's name, even though BudgetName has
               // been cleared, so the copy takes its amounts from the source.
               await GetGLBudgets(SelectedBudgetEntity.BudgetName);
                foreach (var data in AcctBudgetEntities)
                {
                    BudgetTargetDisplayEntities.Add(new BudgetTargetDisplayEntity
                    {
                        GLNumber = data.GLNumber,
                        Desc = data.Desc,
                        AccType = data.AccType,
                        Budget =
                            data.Period1 + data.Period2 + data.Period3 + data.Period4 + data.Period5 + data.Period6 +
                            data.Period7 + data.Period8 + data.Period9 + data.Period10 + data.Period11 +
                            data.Period12,
                        Period1 = data.Period1,
                        Period2 = data.Period2,
                        Period3 = data.Period3,
                        Period4 = data.Period4,
                        Period5 = data.Period5,
                        Period6 = data.Period6,
                        Period7 = data.Period7,
                        Period8 = data.Period8,
                        Period9 = data.Period9,
                        Period10 = data.Period10,
                        Period11 = data.Period11,
                        Period12 = data.Period12
                    });
                }
            }
            else
            {
                await GetDeptBudgets(SelectedBudgetEntity.BudgetName);
                foreach (var data in AcctDeptBEntities)
                {
                    BudgetTargetDisplayEntities.Add(new BudgetTargetDisplayEntity
                    {
                        GLNumber = data.AcctDept,
                        Desc = data.Desc,
                        AccType = data.AccType,
                        Budget =
                            data.Period1 + data.Period2 + data.Period3 + data.Period4 + data.Period5 + data.Period6 +
                            data.Period7 + data.Period8 + data.Period9 + data.Period10 + data.Period11 +
                            data.Period12,
                        Period1 = data.Period1,
                        Period2 = data.Period2,
                        Period3 = data.Period3,
                        Period4 = data.Period4,
                        Period5 = data.Period5,
                        Period6 = data.Period6,
                        Period7 = data.Period7,
                        Period8 = data.Period8,
                        Period9 = data.Period9,
                        Period10 = data.Period10,
                        Period11 = data.Period11,
                        Period12 = data.Period12
                    });
                }
            }

            SaveButtonValidation();
            if (EventCloseBudgetsGLAndDepartmentForm != null)
            {
                EventCloseBudgetsGLAndDepartmentForm();
            }

            // Snapshot of the copied rows, so that SaveBudget saves all of them even when a filter
            // hides some.
            OriginalbudgetTargetEntitiesWithoutAcctTypeFilter = new ObservableCollection<BudgetTargetDisplayEntity>(
                BudgetTargetDisplayEntities);
        }

        /// <summary>
        /// Sets IsSaveButtonEnabled. Types 0 and 1 need both a name and a description, while every
        /// other index, including -1, enables Save unconditionally.
        /// </summary>
        public void SaveButtonValidation()
        {
            // Example: type 0 with name "Plan" and an empty description disables Save; type 3
            // enables it whatever the two fields hold.
            if (BudgetItemSelectedIndex == 0 || BudgetItemSelectedIndex == 1)
            {
                if (!string.IsNullOrEmpty(BudgetName) && !string.IsNullOrEmpty(BudgetDescription))
                {
                    IsSaveButtonEnabled = true;
                }
                else
                {
                    IsSaveButtonEnabled = false;
                }
            }
            else
            {
                IsSaveButtonEnabled = true;
            }
        }

        /// <summary>
        /// Save Budget
        /// </summary>
        public async Task SaveBudget()
        {
            // Saves the unfiltered snapshot, not the grid, so rows hidden by the account-type
            // filter or item search are saved as well. _isEdit tells the repository whether to
            // create or update the budget. Exceptions are not caught here and reach SaveData's
            // catch.
            await _budgetsTargetsdb.SaveMultiBudgets(OriginalbudgetTargetEntitiesWithoutAcctTypeFilter, IsGLAccount,
                BudgetName, BudgetDescription, _isEdit, IsInactive);

            // Refreshes the picker list so a newly created budget appears in it; the call is not
            // awaited.
            LoadGLDeptBudgetData();

            // After the first successful save the budget exists, so later saves from the same
            // screen update it instead of creating another one.
            _isEdit = true;
        }

        #endregion

        #endregion

        /// <summary>
        /// Asks the view to export the grid, but only when the grid has at least one row; otherwise
        /// it shows the "export grid" message.
        /// </summary>
        public void ExportToExcelClick()
        {
            try
            {
                // A null or empty grid falls to the message branch, so the view's export handler
                // never receives an empty grid.
                if (BudgetTargetDisplayEntities != null && BudgetTargetDisplayEntities.Count > 0)
                {
                    if (EventExportToExcelCurrentGrid != null)
                    {
                        EventExportToExcelCurrentGrid();
                    }
                }
                else
                {
                    MessageBox.Show(ExceptionMessage.ExportGrid, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }

        /// <summary>
        /// Reads a sheet through GetDataTableFromExcel, checks its first 14 headers, drops blank
        /// and rejected rows, then overwrites the periods of grid rows whose GLNumber equals the
        /// sheet's first column. Import never adds rows, and grid rows that are not in the sheet
        /// keep their values. At the end every grid row's Budget is reset to its period sum.
        /// </summary>
        public void ImportClick()
        {
            try
            {
                // Import only updates existing rows, so with an empty grid there is nothing to
                // match and the sheet is not even requested.
                if (BudgetTargetDisplayEntities == null || BudgetTargetDisplayEntities.Count == 0)
                    return;

                // A null table skips the sheet processing; the Budget recompute loop after this
                // block still runs.
                var dt = CommonFunctions.GetDataTableFromExcel();

                if (dt != null)
                {

                    var i = 0;
                    // Walks the sheet's columns alongside position i. Only positions 0 to 13 are
                    // checked; the break stops before Status and any extra columns.
                    foreach (DataColumn dc in dt.Columns)
                    {
                        // Tries to rename a legacy PeriodN column to the current month title; any
                        // failure, such as the old name not being in the sheet, is ignored and the
                        // header check below decides.
                        try
                        {
                            //Try to rename old Excel column names to the current period titles
                            dt.Columns[_arrayFieldsOld[i]].ColumnName = _arrayFields[i];
                        }
                        catch (Exception)
                        {
                        }
                        
                        //Matches all column names with Excel Sheet
                        if (string.Compare(_arrayFields[i], dc.ToString()) != 0)
                        {
                            // A header that differs from the expected title at the same position
                            // stops the import with a message naming the expected title. Nothing
                            // has been changed yet at this point, since the period values are
                            // written later.
                            System.Windows.Forms.MessageBox.Show(string.Format(ExceptionMessage.MissingExcelColMessage, _arrayFields[i]),
                                SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                            return;
                        }

                        // Increments the position and stops after 14 columns (index 13); Status at
                        // index 14 is never compared.
                        if (++i == 14) break;
                    }

                    // Keeps rows with at least one non-blank text field. Non-string values count
                    // as blank here, because field as string gives null for them. If every row is
                    // dropped, CopyToDataTable throws because it has no rows, and the outer catch
                    // shows the error.
                    dt = dt.Rows.Cast<DataRow>().Where(
                        row => !row.ItemArray.All(field => field is DBNull || string.IsNullOrWhiteSpace(field as string))).CopyToDataTable();

                    // A row is rejected if any of its first 14 cells contains "=", or if any
                    // period cell (indices 2 to 13) contains a Latin letter. For example "1200.50"
                    // passes, while "12a" or "=SUM(C2:C5)" rejects the whole row.
                    var wrongData = dt.AsEnumerable().Where(row =>
                         (row.Field<string>(0) ?? "").Contains("=") ||
                         (row.Field<string>(1) ?? "").Contains("=") ||
                         (row.Field<string>(2) ?? "").Contains("=") ||
                         (row.Field<string>(3) ?? "").Contains("=") ||
                         (row.Field<string>(4) ?? "").Contains("=") ||
                         (row.Field<string>(5) ?? "").Contains("=") ||
                         (row.Field<string>(6) ?? "").Contains("=") ||
                         (row.Field<string>(7) ?? "").Contains("=") ||
                         (row.Field<string>(8) ?? "").Contains("=") ||
                         (row.Field<string>(9) ?? "").Contains("=") ||
                         (row.Field<string>(10) ?? "").Contains("=") ||
                         (row.Field<string>(11) ?? "").Contains("=") ||
                         (row.Field<string>(12) ?? "").Contains("=") ||
                         (row.Field<string>(13) ?? "").Contains("=") ||
                         Regex.Matches(row.Field<string>(2) ?? "", "[a-zA-Z]").Count > 0 ||
                         Regex.Matches(row.Field<string>(3) ?? "", "[a-zA-Z]").Count > 0 ||
                         Regex.Matches(row.Field<string>(4) ?? "", "[a-zA-Z]").Count > 0 ||
                         Regex.Matches(row.Field<string>(5) ?? "", "[a-zA-Z]").Count > 0 ||
                         Regex.Matches(row.Field<string>(6) ?? "", "[a-zA-Z]").Count > 0 ||
                         Regex.Matches(row.Field<string>(7) ?? "", "[a-zA-Z]").Count > 0 ||
                         Regex.Matches(row.Field<string>(8) ?? "", "[a-zA-Z]").Count > 0 ||
                         Regex.Matches(row.Field<string>(9) ?? "", "[a-zA-Z]").Count > 0 ||
                         Regex.Matches(row.Field<string>(10) ?? "", "[a-zA-Z]").Count > 0 ||
                         Regex.Matches(row.Field<string>(11) ?? "", "[a-zA-Z]").Count > 0 ||
                         Regex.Matches(row.Field<string>(12) ?? "", "[a-zA-Z]").Count > 0 ||
                         Regex.Matches(row.Field<string>(13) ?? "", "[a-zA-Z]").Count > 0
                        ).ToList();

                    // Removes the rejected rows; when all remaining rows were rejected,
                    // CopyToDataTable has nothing to copy and throws, which the outer catch shows.
                    dt = dt.AsEnumerable().Except(wrongData).CopyToDataTable();

                    // Rows are applied in sheet order, so when two sheet rows name the same item,
                    // the later one's values are the ones kept.
                    for (var index = 0; index <= dt.Rows.Count - 1; index++)
                    {
                        // The item cell is matched by exact, case-sensitive equality with
                        // GLNumber, and only the first grid row with that value is updated. Sheet
                        // rows with no matching grid row are skipped. Since grid rows are shared
                        // with the snapshot, the imported values reach it too.
                        var budgetRow =
                            BudgetTargetDisplayEntities.Where(x => x.GLNumber == Convert.ToString(dt.Rows[index].ItemArray[0])).FirstOrDefault();

                        if (budgetRow != null)
                        {
                            // Budget is zeroed here and recomputed from the periods after the
                            // loop, so any total from the sheet is ignored.
                            budgetRow.Budget = new decimal(0.0);
                            // A null or whitespace cell becomes 0; anything else goes through
                            // Convert.ToDecimal, which parses strings with the current culture. A
                            // value it cannot parse throws, and the outer catch shows the error
                            // after the earlier rows have already been updated.
                            budgetRow.Period1 = dt.Rows[index].ItemArray[2] != null && !string.IsNullOrWhiteSpace(dt.Rows[index].ItemArray[2].ToString())
                                ? Convert.ToDecimal(dt.Rows[index].ItemArray[2])
                                    : 0;
                            budgetRow.Period2 = dt.Rows[index].ItemArray[3] != null && !string.IsNullOrWhiteSpace(dt.Rows[index].ItemArray[3].ToString())
                                ? Convert.ToDecimal(dt.Rows[index].ItemArray[3])
                                : 0;
                            budgetRow.Period3 = dt.Rows[index].ItemArray[4] != null && !string.IsNullOrWhiteSpace(dt.Rows[index].ItemArray[4].ToString())
                                ? Convert.ToDecimal(dt.Rows[index].ItemArray[4])
                                : 0;
                            budgetRow.Period4 = dt.Rows[index].ItemArray[5] != null && !string.IsNullOrWhiteSpace(dt.Rows[index].ItemArray[5].ToString())
                                ? Convert.ToDecimal(dt.Rows[index].ItemArray[5])
                                : 0;
                            budgetRow.Period5 = dt.Rows[index].ItemArray[6] != null && !string.IsNullOrWhiteSpace(dt.Rows[index].ItemArray[6].ToString())
                                ? Convert.ToDecimal(dt.Rows[index].ItemArray[6])
                                : 0;
                            budgetRow.Period6 = dt.Rows[index].ItemArray[7] != null && !string.IsNullOrWhiteSpace(dt.Rows[index].ItemArray[7].ToString())
                                ? Convert.ToDecimal(dt.Rows[index].ItemArray[7])
                                : 0;
                            budgetRow.Period7 = dt.Rows[index].ItemArray[8] != null && !string.IsNullOrWhiteSpace(dt.Rows[index].ItemArray[8].ToString())
                                ? Convert.ToDecimal(dt.Rows[index].ItemArray[8])
                                : 0;
                            budgetRow.Period8 = dt.Rows[index].ItemArray[9] != null && !string.IsNullOrWhiteSpace(dt.Rows[index].ItemArray[9].ToString())
                                ? Convert.ToDecimal(dt.Rows[index].ItemArray[9])
                                : 0;
                            budgetRow.Period9 = dt.Rows[index].ItemArray[10] != null && !string.IsNullOrWhiteSpace(dt.Rows[index].ItemArray[10].ToString())
                                ? Convert.ToDecimal(dt.Rows[index].ItemArray[10])
                                : 0;
                            budgetRow.Period10 = dt.Rows[index].ItemArray[11] != null && !string.IsNullOrWhiteSpace(dt.Rows[index].ItemArray[11].ToString())
                                ? Convert.ToDecimal(dt.Rows[index].ItemArray[11])
                                : 0;
                            budgetRow.Period11 = dt.Rows[index].ItemArray[12] != null && !string.IsNullOrWhiteSpace(dt.Rows[index].ItemArray[12].ToString())
                                ? Convert.ToDecimal(dt.Rows[index].ItemArray[12])
                                : 0;
                            budgetRow.Period12 = dt.Rows[index].ItemArray[13] != null && !string.IsNullOrWhiteSpace(dt.Rows[index].ItemArray[13].ToString())
                                ? Convert.ToDecimal(dt.Rows[index].ItemArray[13])
                                : 0;
                        }
                    }
                }

                // Runs for every grid row, whether or not the sheet touched it, so Budget ends
                // equal to the sum of periods 1 to 12 across the grid.
                foreach (var data in BudgetTargetDisplayEntities)
                {
                    data.Budget = data.Period1 + data.Period2 + data.Period3 + data.Period4 + data.Period5 + data.Period6 + data.Period7 + data.Period8 + data.Period9 + data.Period10 + data.Period11 + data.Period12;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #region AccountType
        /// <summary>
        /// Builds the account-type list with "--Select--" at position 0 and the AccountTypeEnum
        /// descriptions after it. FilterData compares a row's AccType directly with the selected
        /// position, so the description at position k stands for AccType k.
        /// </summary>
        public void GetAccountTypeList()
        {
            try
            {
                AccountTypeList = new List<string>();
                // The placeholder takes position 0, so that index 0 means no filter in FilterData
                // and SearchGridData.
                AccountTypeList.Add("--Select--");
                AccountTypeList.AddRange(CommonFunctions.GetListOfDescription<AccountTypeEnum>().ToList());

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Rebuilds the grid from the snapshot for the selected account type. Index 2, for example,
        /// shows only rows whose AccType is 2, and 0 or -1 shows every row. The snapshot itself is
        /// never changed here.
        /// </summary>
        public void FilterData()
        {
            BudgetTargetDisplayEntities.Clear();
            // Clearing the item search runs SearchGridData, which rebuilds the grid once; the code
            // below then rebuilds it again with the account-type filter alone.
            SearchTextItem = string.Empty;

            // Only positions above 0 filter, so both the placeholder (0) and no selection (-1)
            // show all rows.
            if (AccountTypeSelectedIndex > 0)
            {
                BudgetTargetDisplayEntities = new ObservableCollection<BudgetTargetDisplayEntity>(
                    OriginalbudgetTargetEntitiesWithoutAcctTypeFilter.Where(x =>
                        x.AccType == AccountTypeSelectedIndex));
            }
            else
            {
                BudgetTargetDisplayEntities = new ObservableCollection<BudgetTargetDisplayEntity>(OriginalbudgetTargetEntitiesWithoutAcctTypeFilter);
            }
        }

        #endregion

        /// <summary>
        /// Rebuilds the grid from the snapshot using the item search together with any account-type
        /// filter. The match is a case-insensitive substring test on GLNumber or Desc: "4100"
        /// matches GLNumber "4100-01" and any description containing "4100".
        /// </summary>
        public void SearchGridData()
        {
            BudgetTargetDisplayEntities.Clear();

            // An empty search text falls to the else branch, which applies only the account-type
            // filter, the same as FilterData.
            if (!string.IsNullOrEmpty(SearchTextItem))
            {
                // When both filters are active, a row must have the selected AccType and must
                // match the text in GLNumber or Desc.
                if (AccountTypeSelectedIndex > 0)
                {
                    BudgetTargetDisplayEntities = new ObservableCollection<BudgetTargetDisplayEntity>(
                        OriginalbudgetTargetEntitiesWithoutAcctTypeFilter.Where(x =>
                            x.AccType == AccountTypeSelectedIndex && (x.GLNumber.ToLower().Contains(SearchTextItem.ToLower())
                                              || x.Desc.ToLower().Contains(SearchTextItem.ToLower())
                                             )));
                }
                else
                {
                    BudgetTargetDisplayEntities = new ObservableCollection<BudgetTargetDisplayEntity>(
                        OriginalbudgetTargetEntitiesWithoutAcctTypeFilter.Where(x =>
                       (x.GLNumber.ToLower().Contains(SearchTextItem.ToLower())
                        || x.Desc.ToLower().Contains(SearchTextItem.ToLower())
                       )));
                }
            }
            else
            {
                if (AccountTypeSelectedIndex > 0)
                {
                    BudgetTargetDisplayEntities = new ObservableCollection<BudgetTargetDisplayEntity>(
                        OriginalbudgetTargetEntitiesWithoutAcctTypeFilter.Where(x =>
                            x.AccType == AccountTypeSelectedIndex));
                }
                else
                {
                    BudgetTargetDisplayEntities = new ObservableCollection<BudgetTargetDisplayEntity>(OriginalbudgetTargetEntitiesWithoutAcctTypeFilter);
                }
            }
        }

        #region ShowInactive
        /// <summary>
        /// Picker toggle state, starting false. Each click flips it and reloads the list with the
        /// new value.
        /// </summary>
        private bool isShowInactiveOnReportPicker = false;

        /// <summary>
        /// The first click sets the flag to true and reloads the list including inactive budgets;
        /// the second sets it back to false and reloads with active budgets only.
        /// </summary>
        public void ShowInactiveBudgetsClick()
        {
            isShowInactiveOnReportPicker = !isShowInactiveOnReportPicker;
            // Passes the new toggle value as isShowInctive. The call is not awaited, so the picker
            // list refreshes after this method returns.
            LoadGLDeptBudgetData(isShowInactiveOnReportPicker);
        }
        #endregion
    }
}
