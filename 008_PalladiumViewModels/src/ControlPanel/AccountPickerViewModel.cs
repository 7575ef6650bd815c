/*
 * Backs an account picker dialog. It loads GL accounts of one kind from AccountPickerDB, lets the
 * user filter them by text, pick a department for the chosen account and tick rows for
 * multi-selection, then reports the result when the dialog closes. The constructor adjusts its
 * options against system variables and starts LoadAccounts without waiting for it. LoadAccounts
 * fills AccountPickerDisplayEntities, keeps the unfiltered list in
 * DuplicateAccountPickerDisplayEntities for Search, selects the first row and calls
 * LoadDepartments, which ends in SetSelectedItem. SetSelectedItem turns the current account and
 * department into PickedAcctDeptString, PickedAccountDesc and the OK state, while CloseAddForm
 * copies ticked rows into AccountsNamePicked and raises eventCloseListForm.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Collections.ObjectModel;
using System.Windows.Controls;
using System.ComponentModel;
using System.Windows;
using System.Windows.Data;
using System.Reflection;
using DevExpress.Xpf.Core;
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.CustomControls;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels;
using Palladium.Entities;
using NorreLio.Palladium.Common.Settings;
using AcctToFind = Palladium.Common.Enums.AcctToFind;

namespace Palladium.ViewModels.ControlPanel
{
    /// <summary>
    /// Derives from BaseViewModel, whose RaisePropertyChanged(() =&gt; X) calls notify bindings.
    /// Most public properties here pair a private backing value with a setter that stores the value
    /// and notifies. None of these setters checks for equality, so assigning the same value
    /// notifies again.
    /// </summary>
    public class AccountPickerViewModel : BaseViewModel
    {
        /// <summary>
        /// Delegate for closing the Account Picker Dialog
        /// </summary>
        /// <param name="pDialogResult"></param>
        public delegate void dlgtCloseListForm(bool pDialogResult);
        /// <summary>
        /// Raised only by CloseAddForm, with the dialog result it was given. Every raise is guarded
        /// by a null check, so with no subscriber CloseAddForm still completes but nobody is told
        /// the dialog closed.
        /// </summary>
        public event dlgtCloseListForm eventCloseListForm;

        /// <summary>
        /// Data access used by LoadAccounts and LoadDepartments. It is created once in the
        /// constructor and reused for every reload and every department lookup.
        /// </summary>
        private AccountPickerDB _accountPickerdb;

        #region Dependency Properties

        /// <summary>
        /// Chooses which family of accounts LoadAccounts requests. It is set once in the
        /// constructor and read only by the switch that picks the AccountPickerDB query pair.
        /// </summary>
        private AcctToFind _atfToFind { get; set; }
        /// <summary>
        /// When true, LoadAccounts calls the LY query of each pair instead of the CY one, and the
        /// constructor turns the New button off.
        /// </summary>
        private bool _showLastYear { get; set; }
        /// <summary>
        /// Public and settable, but the constructor forces it false when departments are disabled
        /// system-wide. LoadDepartments, SetSelectedItem and CloseAddForm all branch on it, so
        /// changing it after construction changes all three paths.
        /// </summary>
        public bool ShowDepartments { get; set; }
        /// <summary>
        /// Currency filter passed in by the caller. The constructor empties it when multicurrency
        /// is off or when it equals the home currency. Outside revaluation mode, the literal "All
        /// Currencies" sets the all-currency flag in LoadAccounts, and any non-empty value becomes
        /// the currency code sent to the query.
        /// </summary>
        private string _showForeignCurrency { get; set; }
        /// <summary>
        /// Written by SetSelectedItem from the selected account's Description. It is empty whenever
        /// no usable account is selected, or when departments are shown and no usable department is
        /// selected.
        /// </summary>
        public string PickedAccountDesc { get; set; }

        /// <summary>
        /// Output: holds the accountnumber/department(if yes)
        /// </summary>
        public string PickedAcctDeptString { get; set; }

        /// <summary>
        /// Input: It helps in users filtering in the start of the list form screen
        /// </summary>
        public string OptionalSearch { get; set; }
        /// <summary>
        /// CloseAddForm compares this to Yes to decide whether to ask the user to confirm while the
        /// department placeholder is still selected. The constructor's default is No.
        /// </summary>
        public mEnums.PL_DepartmentReq DepartmentRequired;
        public bool CheckBoxSelect;
        /// <summary>
        /// Together with SelectAll, this picks the collection branch in CloseAddForm.
        /// SelectAllAccounts always sets it to the opposite of SelectAll, so that method on its own
        /// never leaves both true.
        /// </summary>
        public bool Multiselect;
        /// <summary>
        /// LoadAccounts clears it at the start of every load.
        /// </summary>
        public Dictionary<string, string> AccDeptSelected = new Dictionary<string, string>();
        /// <summary>
        /// Output of CloseAddForm: it maps each ticked row's Description to its GLNumber. It is
        /// cleared at the start of every CloseAddForm call. Because it is keyed by Description, two
        /// ticked rows with the same description make Dictionary.Add throw ArgumentException out of
        /// CloseAddForm, and a null Description throws ArgumentNullException.
        /// </summary>
        public Dictionary<string, string> AccountsNamePicked = new Dictionary<string, string>();

        // Enables the new button in the account picker
        private bool _isNewEnabled { get; set; }
        /// <summary>
        /// Set only in the constructor: false when last year is shown or when GL accounts are
        /// turned off in system variables, true otherwise.
        /// </summary>
        public bool IsNewEnabled
        {
            get { return _isNewEnabled; }
            set
            {
                _isNewEnabled = value;
                RaisePropertyChanged(() => IsNewEnabled);
            }
        }

        // Enables the OK button on the account picker
        private bool _isOKButtonEnabled { get; set; }
        /// <summary>
        /// SetSelectedItem sets it true once an account is resolved, and with departments shown a
        /// department too, and false otherwise. Search also sets it true when clearing the filter
        /// leaves a non-empty list.
        /// </summary>
        public bool IsOKButtonEnabled
        {
            get { return _isOKButtonEnabled; }
            set
            {
                _isOKButtonEnabled = value;
                RaisePropertyChanged(() => IsOKButtonEnabled);
            }
        }

        // As user types texts on the account picker, this property binds on the textbox
        private string _searchText { get; set; }
        /// <summary>
        /// Setting this does not filter anything. Search reads it when SearchCommand runs,
        /// LoadAccounts reapplies it after each reload, and NewForm fills it from the add screen's
        /// result.
        /// </summary>
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
            }
        }

        // The selected index
        private int _accountSelectedIndex { get; set; }
        /// <summary>
        /// Search resets it to 0 when the filter is cleared and the list has rows. Nothing else in
        /// this class writes it.
        /// </summary>
        public int AccountSelectedIndex
        {
            get { return _accountSelectedIndex; }
            set
            {
                _accountSelectedIndex = value;
                RaisePropertyChanged(() => AccountSelectedIndex);
            }
        }

        private DateTime? _revaluationDate;
        /// <summary>
        /// Only used in revaluation mode, where LoadAccounts overwrites it: a value keeps its day
        /// but its time becomes 23:58:59, and null becomes today at 23:58:59. The adjusted value is
        /// then passed to the queries that take revaluation arguments.
        /// </summary>
        public DateTime? RevaluationDate
        {
            get
            {
                return _revaluationDate;
            }

            set
            {
                _revaluationDate = value;
                RaisePropertyChanged(() => RevaluationDate);
            }
        }

        private bool _foreignCurrencyRevaluation;
        /// <summary>
        /// Switches LoadAccounts into revaluation mode. That mode widens the select and balance
        /// columns, takes the currency code from ForeignCustsOnlyCurrencyCode, adjusts
        /// RevaluationDate and builds the quoted grid account list.
        /// </summary>
        public bool ForeignCurrencyRevaluation
        {
            get
            {
                return _foreignCurrencyRevaluation;
            }

            set
            {
                _foreignCurrencyRevaluation = value;
                RaisePropertyChanged(() => ForeignCurrencyRevaluation);
            }
        }

        private string _foreignCustsOnlyCurrencyCode;
        /// <summary>
        /// Currency code sent to the queries only in revaluation mode. A null value reaches the
        /// query as an empty string, because LoadAccounts replaces a null currency code with "".
        /// </summary>
        public string ForeignCustsOnlyCurrencyCode
        {
            get
            {
                return _foreignCustsOnlyCurrencyCode;
            }

            set
            {
                _foreignCustsOnlyCurrencyCode = value;
                RaisePropertyChanged(() => ForeignCustsOnlyCurrencyCode);
            }
        }

        private ObservableCollection<string> _gridAccountlst;
        /// <summary>
        /// Account numbers from the caller's grid. The constructor always assigns a collection,
        /// empty when none were passed. In revaluation mode, LoadAccounts turns a non-empty list
        /// into a quoted list string and sets IsGridAccount.
        /// </summary>
        public ObservableCollection<string> GridAccountslst
        {
            get
            {
                return _gridAccountlst;
            }
            set
            {
                _gridAccountlst = value;
                RaisePropertyChanged(() => GridAccountslst);
            }
        }

        #endregion


        #region UI Binding Properties

        //Define columns width so that they can be easily changed. Defining them here instead of
        //the xaml is because I would need to add converter which I do not want.
        private int _isSelectCheckColumnVisible;
        /// <summary>
        /// Holds a column width, not a flag. LoadAccounts sets it on every load: 30 in revaluation
        /// mode and 0 otherwise.
        /// </summary>
        public int IsSelectCheckColumnVisible
        {
            get { return _isSelectCheckColumnVisible; }
            set
            {
                _isSelectCheckColumnVisible = value;
                RaisePropertyChanged(() => IsSelectCheckColumnVisible);
            }
        }

        //Define columns width so that they can be easily changed. Defining them here instead of
        //the xaml is because I would need to add converter which I do not want.
        private int _isBalanceColumnVisible;
        /// <summary>
        /// Balance column width. LoadAccounts sets it to 90 in revaluation mode and 0 otherwise,
        /// before it runs any query.
        /// </summary>
        public int IsBalanceColumnVisible
        {
            get { return _isBalanceColumnVisible; }
            set
            {
                _isBalanceColumnVisible = value;
                RaisePropertyChanged(() => IsBalanceColumnVisible);
            }
        }

        //Define columns width so that they can be easily changed. Defining them here instead of
        //the xaml is because I would need to add converter which I do not want.
        private int _descriptionColumnWidth = 210;
        /// <summary>
        /// It is 210 by default and outside revaluation mode, and 150 in revaluation mode. The four
        /// column widths therefore total 30 + 90 + 150 + 90 = 360 in revaluation mode and 0 + 0 +
        /// 210 + 140 = 350 otherwise.
        /// </summary>
        public int DescriptionColumnWidth
        {
            get { return _descriptionColumnWidth; }
            set
            {
                _descriptionColumnWidth = value;
                RaisePropertyChanged(() => DescriptionColumnWidth);
            }
        }

        //Define columns width so that they can be easily changed. Defining them here instead of
        //the xaml is because I would need to add converter which I do not want.
        private int _gLNumberColumnWidth = 140;
        /// <summary>
        /// It is 140 by default and outside revaluation mode, and 90 in revaluation mode.
        /// LoadAccounts sets it together with the other three widths.
        /// </summary>
        public int GLNumberColumnWidth
        {
            get { return _gLNumberColumnWidth; }
            set
            {
                _gLNumberColumnWidth = value;
                RaisePropertyChanged(() => GLNumberColumnWidth);
            }
        }

        private bool _selectAll;

        /// <summary>
        /// Set by SelectAllAccounts and read by CloseAddForm to choose which branch collects ticked
        /// rows. The setter also notifies AccountsCollection, so the grid reads the view again and
        /// the view is regrouped.
        /// </summary>
        public bool SelectAll
        {
            get { return _selectAll; }
            set { _selectAll = value; RaisePropertyChanged(() => SelectAll); RaisePropertyChanged(() => AccountsCollection); }
        }

        private ObservableCollection<AccountPickerDisplayEntity> _accountPickerDisplayEntities { get; set; }
        /// <summary>
        /// The list the grid shows. LoadAccounts gives it a new collection on each load. Search
        /// gives it either a filtered copy or the very instance held in
        /// DuplicateAccountPickerDisplayEntities. The setter also notifies AccountsCollection so
        /// the grouped view follows the new instance.
        /// </summary>
        public ObservableCollection<AccountPickerDisplayEntity> AccountPickerDisplayEntities
        {
            get { return _accountPickerDisplayEntities; }
            set
            {
                _accountPickerDisplayEntities = value;
                RaisePropertyChanged(() => AccountPickerDisplayEntities);
                RaisePropertyChanged(() => AccountsCollection);
            }
        }

        private ObservableCollection<AccountPickerDisplayEntity> _duplicateAccountPickerDisplayEntities { get; set; }
        /// <summary>
        /// Holds the unfiltered result of the last load, which Search filters from. LoadAccounts
        /// assigns it the same instance as AccountPickerDisplayEntities, not a copy. While no
        /// filter is active, both properties therefore refer to one collection, and the Clear at
        /// the start of the next load empties both.
        /// </summary>
        public ObservableCollection<AccountPickerDisplayEntity> DuplicateAccountPickerDisplayEntities
        {
            get { return _duplicateAccountPickerDisplayEntities; }
            set
            {
                _duplicateAccountPickerDisplayEntities = value;
                RaisePropertyChanged(() => DuplicateAccountPickerDisplayEntities);
            }
        }

        private ObservableCollection<DepartmentDisplayEntity> _departmentDisplayEntities { get; set; }
        /// <summary>
        /// Departments for the selected account. LoadDepartments clears and refills this same
        /// instance rather than replacing it, and puts the " - " placeholder first whenever it
        /// loads departments.
        /// </summary>
        public ObservableCollection<DepartmentDisplayEntity> DepartmentDisplayEntities
        {
            get { return _departmentDisplayEntities; }
            set
            {
                _departmentDisplayEntities = value;
                RaisePropertyChanged(() => DepartmentDisplayEntities);
            }
        }

        private AccountPickerDisplayEntity _selectedAccountEntity { get; set; }
        /// <summary>
        /// Current account row. LoadAccounts points it at the first row after each non-empty load,
        /// and SelectAllAccounts points it at the last row. SetSelectedItem and LoadDepartments
        /// treat a null GLNumber as no selection.
        /// </summary>
        public AccountPickerDisplayEntity SelectedAccountEntity
        {
            get { return _selectedAccountEntity; }
            set
            {
                _selectedAccountEntity = value;
                RaisePropertyChanged(() => SelectedAccountEntity);
            }
        }

        private DepartmentDisplayEntity _selectedDepartmentEntity { get; set; }
        /// <summary>
        /// Current department row. LoadDepartments selects the first entry, which is the
        /// placeholder whenever departments are loaded. CloseAddForm reads its Department when
        /// ShowDepartments is true, so it must not be null then.
        /// </summary>
        public DepartmentDisplayEntity SelectedDepartmentEntity
        {
            get { return _selectedDepartmentEntity; }
            set
            {
                _selectedDepartmentEntity = value;
                RaisePropertyChanged(() => SelectedDepartmentEntity);
            }
        }

        /// <summary>
        /// Grouped view for the grid. GetDefaultView returns the same default view for the same
        /// collection instance, so each read clears and re-adds a single grouping by the Group
        /// property instead of stacking groupings. It returns null when the list is null or has no
        /// rows.
        /// </summary>
        public ICollectionView AccountsCollection
        {
            get
            {
                if (AccountPickerDisplayEntities != null && AccountPickerDisplayEntities.Count > 0)
                {
                    CollectionView view = (CollectionView)CollectionViewSource.GetDefaultView(AccountPickerDisplayEntities);
                    view.GroupDescriptions.Clear();
                    view.GroupDescriptions.Add(new PropertyGroupDescription("Group"));
                    return view;
                }
                return null;
            }
        }


        #endregion
        #region Commands

        /// <summary>
        /// used for loading account picker by filtering document type
        /// </summary>
        public RelayCommand AccountChangedCommand { get; set; }
        /// <summary>
        /// AccountChangedCommand reloads departments through LoadDepartments, which ends in
        /// SetSelectedItem. DepartmentChangedCommand only runs SetSelectedItem, because the
        /// department list does not depend on which department is picked.
        /// </summary>
        public RelayCommand DepartmentChangedCommand { get; set; }

        public RelayCommand SearchCommand { get; set; }
        /// <summary>
        /// Receives the dialog result as its parameter and runs CloseAddForm, which collects ticked
        /// rows and raises eventCloseListForm.
        /// </summary>
        public RelayCommand<bool> CloseListFormCommand { get; set; }

        /// <summary>
        /// Runs NewForm, which opens the add-account screen through reflection and reloads the list
        /// when that screen returns a value.
        /// </summary>
        public RelayCommand NewCommand { get; set; }

        /// <summary>
        /// Runs SelectAllAccounts, which ticks or unticks every row in the shown list.
        /// </summary>
        public RelayCommand SelectAllCommand { get; set; }

        #endregion

        #region Contructors

        /// <summary>
        /// Default contructor
        /// </summary>
        /// <param name="toFind"></param>
        /// <param name="showLastYear"></param>
        /// <param name="showDepartments"></param>
        public AccountPickerViewModel(AcctToFind toFind, bool showLastYear, bool showDepartments, string showForeignCurrency = "", string searchString = "", mEnums.PL_DepartmentReq departmentRequired = mEnums.PL_DepartmentReq.No, DateTime? revaluationDate = null, bool isForeignCurrencyRevaluation = false, string foreignCustomersOnlyCurrencyCode = "", List<string> gridAccountsPresent = null)
        {
            //Assign values to dependency properties
            _atfToFind = toFind;
            // The constructor only stores its inputs here. The system-variable checks further down
            // may still override ShowDepartments and _showForeignCurrency, and LoadAccounts reads
            // both, so those checks must stay ahead of the LoadAccounts call.
            _showLastYear = showLastYear;
            ShowDepartments = showDepartments;
            _showForeignCurrency = showForeignCurrency;
            OptionalSearch = searchString;
            DepartmentRequired = departmentRequired;
            RevaluationDate = revaluationDate;
            ForeignCurrencyRevaluation = isForeignCurrencyRevaluation;
            ForeignCustsOnlyCurrencyCode = foreignCustomersOnlyCurrencyCode;
            // The caller's list is copied into a new ObservableCollection, so later changes to
            // that list are not seen here. Null or empty input gives an empty collection rather
            // than null.
            if (gridAccountsPresent != null && gridAccountsPresent.Count > 0)
            {
                GridAccountslst = new ObservableCollection<string>(gridAccountsPresent);
            }
            else
            {
                GridAccountslst = new ObservableCollection<string>();
            }

            //Initialize Data Access, Observable Collections and Entities
            _accountPickerdb = new AccountPickerDB();
            // These collections must exist before LoadAccounts runs at the end of the constructor.
            // LoadAccounts calls Clear on AccountPickerDisplayEntities, and LoadDepartments calls
            // Clear and Add on DepartmentDisplayEntities.
            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>();
            DuplicateAccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>();
            DepartmentDisplayEntities = new ObservableCollection<DepartmentDisplayEntity>();
            // Blank entities keep the selection properties non-null before the first load
            // completes. A non-null SelectedDepartmentEntity matters because CloseAddForm reads
            // its Department when departments are shown.
            SelectedAccountEntity = new AccountPickerDisplayEntity();
            SelectedDepartmentEntity = new DepartmentDisplayEntity();

            //Event handler for user changes of accounts
            AccountChangedCommand = new RelayCommand(LoadDepartments);
            DepartmentChangedCommand = new RelayCommand(SetSelectedItem);

            //Called when the user types on the search box
            SearchCommand = new RelayCommand(Search);

            //Call to close the list form
            CloseListFormCommand = new RelayCommand<bool>(CloseAddForm);

            //Call to show add form
            NewCommand = new RelayCommand(NewForm);

            //Call to select all
            SelectAllCommand = new RelayCommand(SelectAllAccounts);

            //Enable or disable add new button
            if (_showLastYear == true || Palladium.Common.Shared.SystemVariables.GLAccounts == false)
            {
                IsNewEnabled = false;
            }
            else
            {
                IsNewEnabled = true;
            }

            //If departments are not used
            if (Palladium.Common.Shared.SystemVariables.PL_DepartmentsEnabled == false)
            {
                // Departments switched off system-wide override the caller's request.
                // LoadDepartments then only clears its list, and SetSelectedItem takes the
                // account-only path.
                ShowDepartments = false;
            }

            //If multicurrency is not used
            if (Palladium.Common.Shared.SystemVariables.PL_MulticurrencyEnabled == false)
            {
                // With multicurrency off, the currency filter is dropped, and LoadAccounts falls
                // back to the home currency code.
                _showForeignCurrency = "";
            }

            //If currency code passed in is the home currency code
            if (string.Compare(_showForeignCurrency, Palladium.Common.Shared.SystemVariables.PL_HomeCurrencyCode) == 0)
            {
                // A request for the home currency is treated like no request, so the empty value
                // makes LoadAccounts use PL_HomeCurrencyCode. This string.Compare overload is
                // case-sensitive, so a code that differs from the home code only in case is kept.
                // A null filter with a null home code also compares equal and becomes empty.
                _showForeignCurrency = "";
            }
            //Data is loaded via async method
            LoadAccounts();
        }

        #endregion

        #region Methods

        /// <summary>
        /// Sets an entity to update the UI on the selected index.
        /// When OK is clicked, the inheriting class uses that info
        /// Also loads all the departments with Load department method
        /// </summary>
        public void SetSelectedItem()
        {
            // Worked cases: a null entity or a null GLNumber clears both outputs and disables OK.
            // With departments shown, a null department entity or a null Department does the same.
            // The placeholder yields the bare GLNumber, and any other department yields the
            // display form built from the account number and the department parsed as an integer.
            // Without departments, the GLNumber is taken as it is. Every path that sets the
            // outputs also enables OK.
            if ((SelectedAccountEntity == null ||  (SelectedAccountEntity != null && SelectedAccountEntity.GLNumber == null))) 
            {
                PickedAccountDesc = "";
                PickedAcctDeptString = "";
                IsOKButtonEnabled = false;
            }
            else
            {
                if (ShowDepartments == true)
                {
                    if (SelectedDepartmentEntity == null || (SelectedDepartmentEntity != null && SelectedDepartmentEntity.Department == null))
                    {
                        PickedAccountDesc = "";
                        PickedAcctDeptString = "";
                        IsOKButtonEnabled = false;
                        return;
                    }

                    PickedAccountDesc = SelectedAccountEntity.Description;

                    // The placeholder is recognised here by its Description text, which must match
                    // what LoadDepartments assigns. CloseAddForm recognises the same placeholder
                    // by its " - " Department value instead.
                    if (SelectedDepartmentEntity.Description == "No Department Selected")
                    {
                        PickedAcctDeptString = SelectedAccountEntity.GLNumber;
                    }
                    else
                    {
                        // Convert.ToInt32 parses the department string, so a non-numeric
                        // Department throws FormatException. This method has no catch of its own.
                        // When it runs from LoadDepartments, that method's handler shows the
                        // error; when it runs from DepartmentChangedCommand, the error goes to the
                        // command's caller.
                        PickedAcctDeptString = mSysFunctions.GetAccountNumberForDisplay(mSysFunctions.GetAccountNumber(SelectedAccountEntity.GLNumber), Convert.ToInt32(SelectedDepartmentEntity.Department));
                    }

                    IsOKButtonEnabled = true;
                }
                else
                {
                    PickedAcctDeptString = SelectedAccountEntity.GLNumber;
                    PickedAccountDesc = SelectedAccountEntity.Description;
                    IsOKButtonEnabled = true;
                }
            }
        }

        /// <summary>
        /// Search method to act on the searchbox
        /// It allows the users to type texts and bring the right account
        /// </summary>
        public void Search()
        {
            // Filtering is a case-insensitive substring test using the current culture's ToLower.
            // For example, SearchText "cash" keeps a row described "Petty Cash", or a row whose
            // GLNumber contains "cash". The GLNumber test runs only when the description does not
            // match, and a row with a null Description throws NullReferenceException.
            if (SearchText != null && SearchText.Length > 0)
            {
                //Start query
                AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>
                    (DuplicateAccountPickerDisplayEntities.Where(a => (a.Description.ToLower().Contains(SearchText.ToLower()) == true ||
                    a.GLNumber.ToLower().Contains(SearchText.ToLower()) == true)));
            }
            else
            {
                // Clearing the filter restores the stored instance itself, not a copy. Row 0 is
                // selected and OK enabled here without running SetSelectedItem, so
                // PickedAcctDeptString keeps whatever SetSelectedItem last produced.
                AccountPickerDisplayEntities = DuplicateAccountPickerDisplayEntities;

                if (AccountPickerDisplayEntities.Count > 0)
                {
                    AccountSelectedIndex = 0;
                    IsOKButtonEnabled = true;
                }
            }
        }

        /// <summary>
        /// Loads the Add Account Form
        /// </summary>
        public void NewForm()
        {
            // The add screen is looked up by a name string and driven through reflection. Its type
            // is created with a parameterless constructor, and its public method OpenAccountAdd is
            // invoked with no arguments. A type or method that is not found makes this method do
            // nothing.
            try
            {
                //If Dialog Has A Different Requirement, Setup Handler
                Type pFormToCall = CommonFunction.GetPalladiumWinForm("clWPFOptions");
                if (pFormToCall != null)
                {
                    //Create an instance of the screen, find the function and call it                    
                    var s = Activator.CreateInstance(pFormToCall);
                    MethodInfo openAccountAdd = pFormToCall.GetMethod("OpenAccountAdd");
                    if (openAccountAdd != null)
                    {
                        // The return value is used only through ToString. Null or an empty string
                        // means no reload and no search change.
                        object pResult = openAccountAdd.Invoke(s, null);

                        //after dialog is closed, reload data
                        if (pResult != null)
                        {
                            // A non-empty result from the add form is used as the search text. The
                            // reload is async and does not complete before Search runs, so Search
                            // filters the old list first; LoadAccounts applies the search text
                            // again to the reloaded list.
                            if (pResult.ToString() != string.Empty)
                            {
                                SearchText = pResult.ToString();
                                LoadAccounts();
                                Search();
                            }
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                // Failures in looking up, creating or invoking the add screen are shown here. An
                // exception thrown inside OpenAccountAdd arrives wrapped in
                // TargetInvocationException.
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Closes the list containing the accounts
        /// </summary>
        /// <param name="pDialogResult">Dialog result passed to the close event</param>  
        public void CloseAddForm(bool pDialogResult)
        {
            // AccountsNamePicked is emptied first, so every close, including a cancel, starts with
            // no picks. The branches below are chosen by ShowDepartments first, then by SelectAll
            // and Multiselect.
            if (AccountsNamePicked != null)
            {
                AccountsNamePicked.Clear();
            }
            // With departments shown, the only path that closes after collecting rows is the
            // confirmed placeholder prompt. The one other way to reach the collection branches is
            // having no close handler attached, in which case control falls through without
            // raising anything.
            if (ShowDepartments)
            {
                // This tests the " - " placeholder department, so SelectedDepartmentEntity must
                // not be null. A null Department is not the placeholder. When the user answers
                // anything but Yes, the close event fires and the method returns before any
                // accounts are collected. A Yes falls through and raises close in the branch below.
                if (DepartmentRequired == mEnums.PL_DepartmentReq.Yes && SelectedDepartmentEntity.Department != null && SelectedDepartmentEntity.Department.Contains(" - "))
                {
                    // The question text and the caption come from system variables. The WinForms
                    // MessageBox is modal, so this call blocks until the user answers.
                    if
                        (System.Windows.Forms.MessageBox.Show(Palladium.Common.Shared.SystemVariables.DepartmentNotSelected,
                        Palladium.Common.Shared.SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo,
                        System.Windows.Forms.MessageBoxIcon.Question) != System.Windows.Forms.DialogResult.Yes)
                    {
                        if (eventCloseListForm != null)
                        {
                            eventCloseListForm(pDialogResult);
                        }
                        return;
                    }

                }
                else if (eventCloseListForm != null)
                {
                    // Here the close event is raised before any rows are read, so with departments
                    // shown and no prompt, subscribers see an empty AccountsNamePicked.
                    eventCloseListForm(pDialogResult);
                    return;
                }
            }
            // for manual matching
            if (SelectAll && Multiselect)
            {
                // Only this branch checks pDialogResult: a false result collects nothing. The two
                // branches below collect ticked rows whatever the result.
                if (pDialogResult)
                {
                    // Rows are read from the list currently shown, so rows that are ticked but
                    // hidden by an active search filter are not collected.
                    foreach (AccountPickerDisplayEntity Getlines in AccountPickerDisplayEntities)
                    {
                        if (Getlines.IsRowSelected == true)
                        {
                            AccountsNamePicked.Add(Getlines.Description, Getlines.GLNumber);

                        }
                    }
                }
                // The close event is raised after collection, so subscribers see the final
                // dictionary. It is raised whether or not any rows were collected.
                if (eventCloseListForm != null)
                {
                    eventCloseListForm(pDialogResult);
                }
            }
            //For Identifying revaluation
            else if (SelectAll)
            {
                foreach (AccountPickerDisplayEntity Getlines in AccountPickerDisplayEntities)
                {
                    if (Getlines.IsRowSelected == true)
                    {
                        // Both arms add the same pair of Description and GLNumber. In revaluation
                        // mode the number only passes through a local first.
                        if (ForeignCurrencyRevaluation)
                        {
                            string accountNumber = Getlines.GLNumber;
                            AccountsNamePicked.Add(Getlines.Description, accountNumber);
                        }
                        else
                        {
                            AccountsNamePicked.Add(Getlines.Description, Getlines.GLNumber);
                        }
                    }
                }
                if (eventCloseListForm != null)
                {
                    eventCloseListForm(pDialogResult);
                }
            }
            else
            {
                // Reached when SelectAll is false, which is the state after SelectAllAccounts
                // unticks everything or when it never ran. Rows ticked one by one are collected
                // here.
                foreach (AccountPickerDisplayEntity Getlines in AccountPickerDisplayEntities)
                {
                    if (Getlines.IsRowSelected == true)
                    {
                        AccountsNamePicked.Add(Getlines.Description, Getlines.GLNumber);
                    }
                }
                if (eventCloseListForm != null)
                {
                    eventCloseListForm(pDialogResult);
                }
            }

        }

        /// <summary>
        /// Toggle: if any row is unticked, it ticks all rows and sets SelectAll true and
        /// Multiselect false; if every row is ticked, it unticks all and sets SelectAll false and
        /// Multiselect true. For example, 3 rows with 2 ticked become all ticked, and running it
        /// again unticks all 3. A null or empty list changes nothing.
        /// </summary>
        public void SelectAllAccounts()
        {
            if (AccountPickerDisplayEntities != null && AccountPickerDisplayEntities.Count > 0)
            {
                // Whether any row is unticked decides the direction, so a partly ticked list is
                // completed rather than cleared.
                if (AccountPickerDisplayEntities.Where(x => x.IsRowSelected == false).Any())
                {
                    foreach (AccountPickerDisplayEntity item in AccountPickerDisplayEntities)
                    {
                        item.IsRowSelected = true;
                    }
                    // The last row becomes the current account without a department reload, so
                    // DepartmentDisplayEntities may still belong to the previously selected
                    // account.
                    SelectedAccountEntity = AccountPickerDisplayEntities.LastOrDefault();
                    SelectAll = true;
                    Multiselect = false;
                }
                else
                {
                    foreach (AccountPickerDisplayEntity item in AccountPickerDisplayEntities)
                    {
                        item.IsRowSelected = false;
                    }
                    // The last row also becomes the current account when unticking, again without
                    // reloading departments.
                    SelectedAccountEntity = AccountPickerDisplayEntities.LastOrDefault();
                    SelectAll = false;
                    Multiselect = true;
                }

            }
        }
        #endregion

        #region Asynchronous Methods for DataAccess

        /// <summary>
        /// Declared async void, so its callers, the constructor and NewForm, cannot await it and
        /// carry on while the queries run. Order of work: set the column widths, check access, work
        /// out the currency code and revaluation arguments, clear the list, run one query chosen by
        /// _atfToFind and _showLastYear, keep the result as the unfiltered list, reapply the
        /// search, select row 0 and load its departments.
        /// </summary>
        public async void LoadAccounts()
        {
            try
            {
                //Declare Variables
                bool IsGridAccount = false;
                string GridAccountList = string.Empty;
                AccDeptSelected.Clear();
                if (ForeignCurrencyRevaluation)
                {
                    IsSelectCheckColumnVisible = 30;
                    IsBalanceColumnVisible = 90;
                    DescriptionColumnWidth = 150;
                    GLNumberColumnWidth = 90;
                }
                else
                {
                    IsSelectCheckColumnVisible = 0;
                    IsBalanceColumnVisible = 0;
                    DescriptionColumnWidth = 210;
                    GLNumberColumnWidth = 140;
                }
                bool IsShowAllCurrency = false;
                string HomeCurrency = Palladium.Common.Shared.SystemVariables.PL_HomeCurrencyCode;

                //Check security first
                AccountSecurity security = new AccountSecurity();
                // The access flag comes from AccountSecurity called with two empty arguments and
                // is passed unchanged to whichever query runs.
                bool AccessCheck = await security.GLAccountAccess("", "");

                //Prepare parameters if is to show all currency
                if (_showForeignCurrency == "All Currencies")
                {
                    // The literal "All Currencies" sets the all-currency flag but is not cleared.
                    // Outside revaluation mode, the branch below therefore also passes it as
                    // CurrencyCode.
                    IsShowAllCurrency = true;
                }

                //Prepare parameters if is to show multicurrency accounts
                string CurrencyCode;
                if (ForeignCurrencyRevaluation)
                {
                    CurrencyCode = ForeignCustsOnlyCurrencyCode;
                    // The date is formatted with the time 23:58:59 and parsed back with
                    // Convert.ToDateTime, which keeps the day and fixes the time of day. Writing
                    // the result into RevaluationDate raises its change notification.
                    RevaluationDate = RevaluationDate != null ? Convert.ToDateTime(RevaluationDate.Value.ToString("yyyy-MM-dd 23:58:59")) : Convert.ToDateTime(DateTime.Today.ToString("yyyy-MM-dd 23:58:59"));
                    // Grid accounts are turned into a list string only here, in revaluation mode.
                    // In every other case IsGridAccount stays false and GridAccountList stays
                    // empty.
                    if (GridAccountslst != null && GridAccountslst.Count > 0)
                    {
                        IsGridAccount = true;
                        for (int Line = 0; Line < GridAccountslst.Count; Line++)
                        {
                            // Each single quote inside an account number is doubled. A null entry
                            // adds nothing between its pair of quotes.
                            string gridAccount = GridAccountslst[Line] == null ? null : GridAccountslst[Line].Replace("'", "''");
                            // Example with entries 100 and 2'0: the first gives "'100' ," and the
                            // last appends " '2''0')", which produces "'100' , '2''0')". A single
                            // entry 100 gives " '100')". The string ends with a closing
                            // parenthesis and contains no opening one.
                            if (Line == GridAccountslst.Count - 1)
                            {
                                GridAccountList = GridAccountList + " " + "'" + gridAccount + "'" + ")"; 
                            }
                            else
                            {
                                GridAccountList = GridAccountList + "'" + gridAccount + "'" + " ,";
                            }
                        }
                    }
                }
                else if (_showForeignCurrency != null && _showForeignCurrency.Length > 0)
                {
                    // Outside revaluation mode, any non-empty filter becomes the currency code,
                    // including "All Currencies".
                    CurrencyCode = _showForeignCurrency;
                }
                else
                {
                    // With no filter, the home currency code is used, and the null check below
                    // turns a null home code into "".
                    CurrencyCode = Palladium.Common.Shared.SystemVariables.PL_HomeCurrencyCode;
                }

                // Both codes are made non-null so every query receives strings. In revaluation
                // mode, a null ForeignCustsOnlyCurrencyCode reaches the query as "".
                if (CurrencyCode == null)
                {
                    CurrencyCode = "";
                }

                if (HomeCurrency == null)
                {
                    HomeCurrency = "";
                }

                // The list is cleared before querying, so an AcctToFind value with no case below
                // leaves it empty. While no filter is active, this also empties
                // DuplicateAccountPickerDisplayEntities, which is the same instance at that point.
                AccountPickerDisplayEntities.Clear();

                //Return filtered set of accounts
                switch (_atfToFind)
                {
                    // Every case follows one pattern: the CY query when _showLastYear is false and
                    // the LY query otherwise, with the result wrapped in a new collection whose
                    // setter notifies the grid. AllGLAccounts, Expense, Revenue,
                    // AllGLAcctForGLEntry and PaymentsCalcBank also pass the revaluation flag,
                    // grid list and date. AllGLAccountsForEntireCompany and ReconOnly pass only
                    // access and user name. All the others pass access, the all-currency flag,
                    // user, currency code and home currency.
                    case AcctToFind.AllGLAccounts:
                        if (!_showLastYear)
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetAllAccountsCY(
                                               AccessCheck, IsShowAllCurrency,
                                               Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency, ForeignCurrencyRevaluation, IsGridAccount, GridAccountList, RevaluationDate);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        else
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetAllAccountsLY(
                                                              AccessCheck, IsShowAllCurrency,
                                                              Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency, ForeignCurrencyRevaluation, IsGridAccount, GridAccountList, RevaluationDate);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        break;
                    // Only access and user name are passed here, so the currency filter and the
                    // revaluation settings have no effect on this kind.
                    case AcctToFind.AllGLAccountsForEntireCompany:
                        if (!_showLastYear)
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetAllAccountsAllCurrencyCY(
                                                                            AccessCheck,
                                                                            Palladium.Common.Shared.SystemVariables.UserName);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        else
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetAllAccountsAllCurrencyLY(AccessCheck,
                                                                            Palladium.Common.Shared.SystemVariables.UserName);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        break;
                    case AcctToFind.Asset:
                        if (!_showLastYear)
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetAssetAccountsCY(
                                                                            AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        else
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetAssetAccountsLY(
                                                                            AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        break;
                    case AcctToFind.Equity:
                        if (!_showLastYear)
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetEquityAccountsCY(
                                                                            AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        else
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetEquityAccountsLY(
                                                                            AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        break;
                    // Like AllGLAccounts, this case passes the revaluation arguments, so in
                    // revaluation mode the grid list and the adjusted date reach the query.
                    case AcctToFind.Expense:
                        if (!_showLastYear)
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetExpenseAccountsCY(
                                                                                   AccessCheck, IsShowAllCurrency,
                                                                                   Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency, ForeignCurrencyRevaluation, IsGridAccount, GridAccountList, RevaluationDate);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        else
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetExpenseAccountsLY(
                                                                                    AccessCheck, IsShowAllCurrency,
                                                                                    Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency, ForeignCurrencyRevaluation, IsGridAccount, GridAccountList, RevaluationDate);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        break;
                    case AcctToFind.Liability:
                        if (!_showLastYear)
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetLiabilityAccountsCY(
                                                                            AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        else
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetLiabilityAccountsLY(
                                                                            AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        break;
                    // Revenue also passes the revaluation flag, the grid list and RevaluationDate,
                    // in both the CY and LY queries.
                    case AcctToFind.Revenue:
                        if (!_showLastYear)
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetRevenueAccountsCY(
                                                                                AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency, ForeignCurrencyRevaluation, IsGridAccount, GridAccountList, RevaluationDate);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        else
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetRevenueAccountsLY(
                                                                            AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency, ForeignCurrencyRevaluation, IsGridAccount, GridAccountList, RevaluationDate);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        break;
                    case AcctToFind.AllGLAcctOnlyLinked:
                        if (!_showLastYear)
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetAllNoLinkedAccountsCY(
                                                                            AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        else
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetAllNoLinkedAccountsLY(
                                                                            AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        break;
                    case AcctToFind.RevenueExpense:
                        if (!_showLastYear)
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetRevenueExpenseAccountsCY(
                                                                            AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        else
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetRevenueExpenseAccountsLY(
                                                                            AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        break;
                    case AcctToFind.InventoryAssetsAccount:
                        if (!_showLastYear)
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetInventoryAssetsAccountsCY(
                                                                            AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        else
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetInventoryAssetsAccountsLY(
                                                                            AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        break;
                    // AllGLAcctForGLEntry passes the revaluation arguments, while
                    // AllGLAcctForGLEntryNoBank further down does not.
                    case AcctToFind.AllGLAcctForGLEntry:
                        if (!_showLastYear)
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetAllGLEntryAccountsCY(
                                                                            AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency, ForeignCurrencyRevaluation, IsGridAccount, GridAccountList, RevaluationDate);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        else
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetAllGLEntryAccountsLY(
                                                                            AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency, ForeignCurrencyRevaluation, IsGridAccount, GridAccountList, RevaluationDate);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        break;
                    // ReconOnly, like the entire-company case, passes only access and user name,
                    // so currency settings are ignored.
                    case AcctToFind.ReconOnly:
                        if (!_showLastYear)
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetReconOnlyCY(
                                                                            AccessCheck,
                                                                           Palladium.Common.Shared.SystemVariables.UserName);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        else
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetReconOnlyLY(
                                                                            AccessCheck,
                                                                           Palladium.Common.Shared.SystemVariables.UserName);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        break;
                    case AcctToFind.Payment:
                        if (!_showLastYear)
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetPaymentAccountsCY(
                                                                           AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        else
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetPaymentAccountsLY(
                                                                           AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        break;
                    case AcctToFind.Receipt:
                        if (!_showLastYear)
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetReceiptsAccountsCY(
                                                                           AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        else
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetReceiptsAccountsLY(
                                                                           AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        break;
                    // PaymentsCalcBank uses the GetBankAccounts pair and passes the revaluation
                    // arguments, just as AllGLAccounts does.
                    case AcctToFind.PaymentsCalcBank:
                        if (!_showLastYear)
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetBankAccountsCY(
                                                                      AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency, ForeignCurrencyRevaluation, IsGridAccount, GridAccountList, RevaluationDate);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        else
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetBankAccountsLY(
                                                                      AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency, ForeignCurrencyRevaluation, IsGridAccount, GridAccountList, RevaluationDate);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        break;
                    case AcctToFind.SPaymentsDirectAccountForYTDCalc:
                        if (!_showLastYear)
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetPaymentsDirectAccountsCY(
                                                                AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        else
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetPaymentsDirectAccountsLY(
                                                                AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        break;
                    case AcctToFind.BankTransferFrom:
                        if (!_showLastYear)
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetBankTransferAccountsCY(
                                                                 AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        else
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetBankTransferAccountsLY(
                                                                 AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        break;
                    case AcctToFind.AssetLiabilityNoBank:
                        if (!_showLastYear)
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetAssetLiabilityNoBankAccountsCY(
                                                                 AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        else
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetAssetLiabilityNoBankAccountsLY(
                                                                AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        break;
                    case AcctToFind.VATAccounts:
                        if (!_showLastYear)
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetVATAccountsCY(
                                                                 AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        else
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetVATAccountsLY(
                                                                 AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        break;
                    case AcctToFind.POSClearingAccounts:
                        if (!_showLastYear)
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetPOSClearingAccountsCY(
                                                                AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        else
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetPOSClearingAccountsLY(
                                                                AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        break;
                    case AcctToFind.LandedCostAccounts:
                        if (!_showLastYear)
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetLandedCostAccountsCY(
                                                               AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        else
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetLandedCostAccountsLY(
                                                               AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        break;
                    case AcctToFind.ServiceSetsAccounts:
                        if (!_showLastYear)
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetServiceSetsAccountsCY(
                                                               AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        else
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetServiceSetsAccountsLY(
                                                               AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        break;
                    case AcctToFind.AllAcctsNoBank:
                        if (!_showLastYear)
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetAllAcctsNoBankAccountsCY(
                                                               AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        else
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetAllAcctsNoBankAccountsLY(
                                                               AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        break;
                    // Last listed kind. An AcctToFind value matched by none of these cases leaves
                    // the cleared list in place, and the steps below then run on an empty list.
                    case AcctToFind.AllGLAcctForGLEntryNoBank:
                        if (!_showLastYear)
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetAllGLEntryNoBankAccountsCY(
                                                               AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        else
                        {
                            IEnumerable<AccountPickerDisplayEntity> records = await _accountPickerdb.GetAllGLEntryNoBankAccountsLY(
                                                              AccessCheck, IsShowAllCurrency,
                                                                            Palladium.Common.Shared.SystemVariables.UserName, CurrencyCode, HomeCurrency);
                            AccountPickerDisplayEntities = new ObservableCollection<AccountPickerDisplayEntity>(records);
                        }
                        break;
                }

                // The unfiltered list is this same instance, not a copy. Search later swaps
                // AccountPickerDisplayEntities for a filtered collection, while this property
                // keeps every loaded row.
                DuplicateAccountPickerDisplayEntities = AccountPickerDisplayEntities;

                // A pending search text is applied again to the freshly loaded list.
                if (!string.IsNullOrEmpty(SearchText))
                {
                    // After this call AccountPickerDisplayEntities holds only the matching rows,
                    // so row 0 below is the first match rather than the first loaded account.
                    Search();
                }

                // With no rows, the previous SelectedAccountEntity is kept, so LoadDepartments
                // below runs for whichever account was selected before the reload.
                if (AccountPickerDisplayEntities.Count > 0)
                {
                    SelectedAccountEntity = AccountPickerDisplayEntities[0];
                }

                // LoadDepartments is async void and is not awaited, so LoadAccounts returns before
                // the department list, the picked strings and the OK state are updated.
                LoadDepartments();

            }
            catch (Exception exc)
            {
                // Because LoadAccounts is async void, this catch is the only place its failures
                // are handled. They are shown to the user and never reach the caller.
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        /// <summary>
        /// Loads all departments for a specific account.
        /// If departments are not used, then it loads nothing
        /// </summary>
        public async void LoadDepartments()
        {
            // Departments are loaded only when an account with a non-null GLNumber is selected and
            // ShowDepartments is true; in every other case the list is emptied. The placeholder is
            // added before the query is awaited, which keeps it at index 0 ahead of the queried
            // departments.
            try
            {
                if (SelectedAccountEntity != null)
                {
                    if (SelectedAccountEntity.GLNumber != null && ShowDepartments == true)
                    {
                        DepartmentDisplayEntities.Clear();
                        // The placeholder pairs the Description "No Department Selected", which
                        // SetSelectedItem matches, with the Department " - ", which CloseAddForm
                        // matches. Changing either value means changing the matching check as
                        // well.
                        DepartmentDisplayEntity NoDepartment = new DepartmentDisplayEntity();
                        NoDepartment.Description = "No Department Selected";
                        NoDepartment.Department = " - ";

                        DepartmentDisplayEntities.Add(NoDepartment);

                        ObservableCollection<DepartmentDisplayEntity> SelectedDepartmentDisplayEntities;
                        // The query result is copied into a collection and appended item by item
                        // to the existing instance. The bound DepartmentDisplayEntities therefore
                        // stays the same object.
                        SelectedDepartmentDisplayEntities = new ObservableCollection<DepartmentDisplayEntity>(await _accountPickerdb.GetDepartmentFromAccount(SelectedAccountEntity.GLNumber));

                        foreach (DepartmentDisplayEntity item in SelectedDepartmentDisplayEntities)
                        {
                            DepartmentDisplayEntities.Add(item);
                        }
                    }
                    else
                    {
                        DepartmentDisplayEntities.Clear();

                    }
                }
                else
                {
                    DepartmentDisplayEntities.Clear();
                }
                // Whenever the list has entries, the selection goes to index 0, which is the
                // placeholder. When the list is empty, SelectedDepartmentEntity keeps its old
                // value, which SetSelectedItem ignores because either departments are off or the
                // account has no usable GLNumber.
                if (DepartmentDisplayEntities.Count > 0)
                {
                    SelectedDepartmentEntity = DepartmentDisplayEntities[0];
                }
                // Runs last so the picked strings and the OK state reflect the new default
                // department. With the placeholder chosen, the pick is the bare GLNumber.
                SetSelectedItem();
            }
            catch (Exception exc)
            {
                // Exceptions from the department query or from SetSelectedItem, such as a
                // non-numeric department, end here and are shown rather than rethrown.
                ErrorDialog.ShowDialog(exc, false);
            }
        }

        #endregion

    }

}
