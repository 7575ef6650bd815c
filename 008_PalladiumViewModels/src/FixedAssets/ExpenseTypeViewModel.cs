/*
 * Backs a list-and-form screen for expense types, with the same shape as the disposal-reasons
 * screen plus a unit of measure. Records are loaded from ExpenseTypeDB into
 * ExpenseTypeFilteredData, which holds the full list. ExpenseTypeEntities, bound to the grid, is
 * rebuilt from it by the search text and the IsInActive toggle. One working entity is filled by
 * OpenAddForm and sent by SaveExpenseTypes. The view opens and closes the form in response to two
 * events. A delete reloads the grid only when the database reply does not contain "547"; otherwise
 * an error dialog is shown.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.FixedAssets;
using Palladium.Entities;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;

namespace Palladium.ViewModels.FixedAssets
{
    /// <summary>
    /// Holds grid state, a single form entity and the commands that connect them.
    /// </summary>
    public class ExpenseTypeViewModel : BaseViewModel
    {
        #region Properties

        /// <summary>
        /// Collection shown in the grid; filters replace it with a new instance each time.
        /// </summary>
        private ObservableCollection<ExpenseTypeEntity> _expenseTypeEntities;
        /// <summary>
        /// Full list as last loaded, used as the starting point for every filter.
        /// </summary>
        private ObservableCollection<ExpenseTypeEntity> _expenseTypeFilteredData;
        /// <summary>
        /// Working entity behind the form fields, created once and reused for both add and edit.
        /// </summary>
        private ExpenseTypeEntity _expenseTypeEntity;
        private ExpenseTypeEntity _selectedItem;
        private string _searchText;
        private bool _isInActive;

        /// <summary>
        /// Assigned only in the constructor; the same repository serves load, save and delete.
        /// </summary>
        private readonly ExpenseTypeDB _expenseTypeDB;

        #endregion Properties

        #region GridDataObject

        public ObservableCollection<ExpenseTypeEntity> ExpenseTypeEntities
        {
            get { return _expenseTypeEntities; }
            set
            {
                _expenseTypeEntities = value;
                RaisePropertyChanged(() => ExpenseTypeEntities);
            }
        }

        public ObservableCollection<ExpenseTypeEntity> ExpenseTypeFilteredData
        {
            get { return _expenseTypeFilteredData; }
            set
            {
                _expenseTypeFilteredData = value;
                RaisePropertyChanged(() => ExpenseTypeFilteredData);
            }
        }

        public ExpenseTypeEntity SelectedItem
        {
            get { return _selectedItem; }
            set
            {
                _selectedItem = value;
                RaisePropertyChanged(() => SelectedItem);
            }
        }

        #endregion GridDataObject

        #region Entity Feilds

        public long ID
        {
            get { return _expenseTypeEntity.ID; }
            set
            {
                _expenseTypeEntity.ID = value;
                RaisePropertyChanged(() => ID);
            }
        }

        /// <summary>
        /// Both the getter and the setter trim, so the form always sees Code without surrounding
        /// spaces.
        /// </summary>
        public string Code
        {
            get { return _expenseTypeEntity.Code.Trim(); }
            set
            {
                _expenseTypeEntity.Code = value.Trim();
                RaisePropertyChanged(() => Code);
            }
        }

        public string Description
        {
            get { return _expenseTypeEntity.Description; }
            set
            {
                _expenseTypeEntity.Description = value;
                RaisePropertyChanged(() => Description);
            }
        }

        /// <summary>
        /// The grid filters below keep rows where this flag is false when IsInActive is false.
        /// </summary>
        public bool Isactive
        {
            get { return _expenseTypeEntity.Isactive; }
            set
            {
                _expenseTypeEntity.Isactive = value;
                RaisePropertyChanged(() => Isactive);
            }
        }

        public string UnitOfMeasure
        {
            get { return _expenseTypeEntity.UnitOfMeasure; }
            set
            {
                _expenseTypeEntity.UnitOfMeasure = value;
                RaisePropertyChanged(() => UnitOfMeasure);
            }
        }

        #endregion Entity Feilds

        #region Validation

        /// <summary>
        /// All three of Code, Description and UnitOfMeasure must be non-empty to save; Code is
        /// checked after trimming.
        /// </summary>
        public bool IsValidSave
        {
            get
            {
                if (Code.Trim().Length == 0 || string.IsNullOrEmpty(Description) || string.IsNullOrEmpty(UnitOfMeasure))
                {
                    return false;
                }
                return true;
            }
        }

        #endregion Validation

        #region "Textbox control properties for  enable and disable"

        /// <summary>
        /// Set to false in edit mode so controls bound to it can be locked.
        /// </summary>
        private bool _isEnabled = true;

        public bool IsEnabled
        {
            get { return _isEnabled; }
            set
            {
                _isEnabled = value;
                RaisePropertyChanged(() => IsEnabled);
            }
        }

        #endregion "Textbox control properties for  enable and disable"

        /// <summary>
        ///     SearchText input from UI
        /// </summary>
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
                // Typing reruns the filter on every change.
                FilteredResult();
            }
        }

        /// <summary>
        ///     Key property for switching data to display  filter active / all
        /// </summary>
        public bool IsInActive
        {
            get { return _isInActive; }
            set
            {
                // Changing this property does not refilter by itself; FilterActiveRecords rebuilds
                // the grid after flipping it.
                _isInActive = value;
                RaisePropertyChanged(() => IsInActive);
            }
        }

        #region Commands

        public RelayCommand CloseAddFormCommand { get; set; }
        public RelayCommand<bool> OpenAddFormCommand { get; set; }
        public RelayCommand SaveCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand FilterActiveRecordsCommand { get; set; }

        #endregion

        #region Events

        public delegate void dlgtOpenAddForm(bool isEdit);

        public event dlgtOpenAddForm eventOpenAddForm;

        public delegate void dlgtCloseAddForm();

        public event dlgtCloseAddForm eventCloseAddForm;

        #endregion

        #region Constructor

        public ExpenseTypeViewModel()
        {
            _expenseTypeDB = new ExpenseTypeDB();
            // The working entity must exist before any form field property is read or written.
            _expenseTypeEntity = new ExpenseTypeEntity();
            OpenAddFormCommand = new GalaSoft.MvvmLight.Command.RelayCommand<bool>(OpenAddForm);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            SaveCommand = new RelayCommand(SaveExpenseTypes);
            DeleteCommand = new RelayCommand(DeleteExpenseTypes);
            FilterActiveRecordsCommand = new RelayCommand(FilterActiveRecords);
            // Not awaitable, so the constructor returns before the list has loaded.
            GetExpenseType(true);
        }

        #endregion Constructor

        #region Functions

        #region "Add form"

        /// <summary>
        /// In edit mode, copies the selected row's values into the working entity, so form edits
        /// leave the grid row untouched until a reload. Edit mode with no selection does nothing.
        /// </summary>
        public void OpenAddForm(bool isEditForm)
        {
            if (isEditForm)
            {
                if (SelectedItem != null)
                {
                    ID = SelectedItem.ID;
                    Code = SelectedItem.Code;
                    Description = SelectedItem.Description;
                    UnitOfMeasure = SelectedItem.UnitOfMeasure;
                    Isactive = SelectedItem.Isactive;
                    IsEnabled = false;
                    if (eventOpenAddForm != null)
                    {
                        eventOpenAddForm(isEditForm);
                    }
                }
            }
            else
            {
                // Add mode resets the working entity, with ID 0 and Isactive false.
                ID = 0;
                Code = string.Empty;
                Description = string.Empty;
                UnitOfMeasure = string.Empty;
                Isactive = false;
                IsEnabled = true;
                if (eventOpenAddForm != null)
                {
                    eventOpenAddForm(isEditForm);
                }
            }
        }

        /// <summary>
        ///     Close add form
        /// </summary>
        public void CloseAddForm()
        {
            if (eventCloseAddForm != null)
            {
                eventCloseAddForm();
            }
        }

        #region Data Operations

        /// <summary>
        /// Loads all expense types, keeps the full list, narrows the grid to rows whose Isactive is
        /// false unless IsInActive is set, and then selects the first visible row. Errors are shown
        /// in a dialog rather than thrown.
        /// </summary>
        public async void GetExpenseType(bool firsttime = false)
        {
            try
            {
                var asyncResult = await _expenseTypeDB.GetExpenseTypes();
                ExpenseTypeEntities = new ObservableCollection<ExpenseTypeEntity>(asyncResult);
                ExpenseTypeFilteredData = new ObservableCollection<ExpenseTypeEntity>(ExpenseTypeEntities);
                if (IsInActive == false)
                    ExpenseTypeEntities =
                        new ObservableCollection<ExpenseTypeEntity>(ExpenseTypeFilteredData
                            .Where(x => x.Isactive == false).ToList());

                // An empty visible list leaves the selection null, so edit and delete do nothing
                // until a row exists.
                SelectedItem = ExpenseTypeEntities.Count > 0
                    ? ExpenseTypeEntities.FirstOrDefault()
                    : null;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public async void SaveExpenseTypes()
        {
            try
            {
                // Add and edit both use this call; the entity's ID distinguishes them, with 0 for
                // add.
                await _expenseTypeDB.AddExpenseTypes(_expenseTypeEntity);
                // The form closes and the list reloads only after the database call returns
                // without throwing.
                CloseAddForm();
                GetExpenseType();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Deletes the selected row by Code after confirmation, then reloads the grid only on a
        /// normal result.
        /// </summary>
        public async void DeleteExpenseTypes()
        {
            try
            {
                if (this.SelectedItem != null)
                {
                    if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName,
                           MessageBoxButton.YesNo,
                           MessageBoxImage.Question) == MessageBoxResult.No)
                    {
                        // Refusing returns without a reload, because no finally block runs one.
                        return;
                    }


                    // The repository returns text that is checked below instead of an exception.
                    var result = await _expenseTypeDB.DeleteExpenseTypes(this.SelectedItem.Code);
                    // When the returned text contains "547", a dialog built from the matching
                    // title and message is shown, and the grid is not reloaded.
                    if (result.ToLower().Contains("547"))
                    {
                        ErrorDialog.ShowDialog(new Exception()
                            , ExceptionTitle._547SQLTitle, ExceptionMessage._547SQLMessage);
                        return;
                    }

                    GetExpenseType();
                }
            }

            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion "Add form"

        #endregion Data Operations     

        /// <summary>
        ///     This method used for filter the records when searchtext or IsActive property is changed
        /// </summary>
        public void FilteredResult()
        {
            // Whitespace-only search text is treated as empty.
            if (!string.IsNullOrEmpty(SearchText) && !string.IsNullOrEmpty(SearchText.Trim()))
            {
                if (ExpenseTypeFilteredData != null && ExpenseTypeFilteredData.Count > 0)
                {
                    // The active filter runs first, then a case-insensitive match on Code or
                    // Description.
                    var filteredactiveRecord = !IsInActive
                        ? ExpenseTypeFilteredData.Where(x => x.Isactive == false)
                        : ExpenseTypeFilteredData;

                    ExpenseTypeEntities =
                        new ObservableCollection<ExpenseTypeEntity>(filteredactiveRecord.Where(
                                t =>
                                    t.Code.ToLower().Contains(SearchText.ToLower())
                                    || t.Description.ToLower().Contains(SearchText.ToLower())));
                }
            }
            else if (ExpenseTypeFilteredData != null)
            {
                // An empty search restores the grid to the active filter alone.
                var filteredactiveRecord = !IsInActive
                    ? ExpenseTypeFilteredData.Where(x => x.Isactive == false)
                    : ExpenseTypeFilteredData;

                ExpenseTypeEntities =
                    new ObservableCollection<ExpenseTypeEntity>(filteredactiveRecord);
            }
        }

        /// <summary>
        ///     Key event for filtering active records / all records in grid
        /// </summary>
        public void FilterActiveRecords()
        {
            // Flips the flag before SearchText is cleared, because clearing it calls
            // FilteredResult with the new flag. The grid is then rebuilt once more below.
            IsInActive = !IsInActive;
            SearchText = string.Empty;
            // Before the first load has finished, only the flag and the search text change.
            if (ExpenseTypeFilteredData == null) return;
            if (IsInActive)
            {
                ExpenseTypeEntities =
                    new ObservableCollection<ExpenseTypeEntity>(
                        ExpenseTypeFilteredData);
            }
            else
            {
                ExpenseTypeEntities =
                    new ObservableCollection<ExpenseTypeEntity>(
                        ExpenseTypeFilteredData.Where(x => x.Isactive == false));
            }
        }

        #endregion Functions

        public override string this[string columnName]
        {
            get
            {
                // Every lookup re-announces IsValidSave so save bindings re-evaluate; the empty
                // string reports no error for any column.
                RaisePropertyChanged(()=>IsValidSave);
                return string.Empty;
            }
        }
    }
}
