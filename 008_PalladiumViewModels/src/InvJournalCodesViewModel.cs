/*
 * Lists inventory journal codes and drives an add/edit form for them in WPF. The constructor binds
 * the commands and starts an async load of every code into a master collection. A filter pass then
 * builds the visible JournalCodeList from that master by inactive flag, sort setting and search
 * text, and keeps the current selection if it survives. The add/edit path fills the entity-backed
 * properties, the exempt-tax list and the GL fields, and saving sends them to the journal-code
 * data layer. Dialogs are opened and closed only by raising events; when no handler is attached,
 * that step is skipped.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Text;
using System.Threading.Tasks;
using System.Windows;

namespace Palladium.ViewModels
{
    public class InvJournalCodesViewModel : BaseViewModel
    {
        #region Dependency Injection

        /// <summary>
        /// Both data helpers are created in the constructor itself, not supplied from outside.
        /// </summary>
        private CommonAccessDB _commonAccessDB;
        private InvJournalCodesDB _invJournalCodesDB;
        #endregion

        #region Variables
        /// <summary>
        /// Master list as loaded from the database; the filter step only reads it, so
        /// JournalCodeList can be rebuilt from it any number of times.
        /// </summary>
        private ObservableCollection<InvJournalCodesEntity> _journalCodeListAll;

        /// <summary>
        /// Visible list; each filter pass replaces it with a new collection rather than editing it
        /// in place.
        /// </summary>
        private ObservableCollection<InvJournalCodesEntity> _journalCodeList;
        /// <summary>
        /// Tax definition names exempted for the item in the form; on save they are joined with
        /// "~", e.g. ["A","B"] becomes "A~B~", with a trailing separator.
        /// </summary>
        private ObservableCollection<string> _inventoryExemptList;
        /// <summary>
        /// Entry that RemoveTax takes out of InventoryExemptList.
        /// </summary>
        private string _selectedTax;

        private InvJournalCodesEntity _selectedJournalCodeData;

        /// <summary>
        /// Flipped by FilterCommand; when true, inactive codes are shown as well.
        /// </summary>
        private bool _showInactive;

        private string _searchText;

        /// <summary>
        /// Entity behind the form; PartNumber, Description, Notes, IsInactive and Field1–Field6
        /// read and write straight through it, so it must be set before those properties are read.
        /// </summary>
        private InvEntity _inventoryData;

        private bool _isAddMode;

        /// <summary>
        /// Captured when the edit form loads and passed to EditInvJournal, so it keeps the loaded
        /// part number even if the user changes PartNumber.
        /// </summary>
        private string _oldPartNumber;

        private ObservableCollection<string> _optFieldNameList;

        private string _accountDesc;

        /// <summary>
        /// Held apart from the entity; SetEditForm copies ExpAcct here only when an account
        /// description is found for it.
        /// </summary>
        private string _gLNumber;

        /// <summary>
        /// Public field with no change notification; OpenCodeBuilder saves only its entries whose
        /// IsSelected is true, and nothing in this class assigns it.
        /// </summary>
        public ObservableCollection<AccountEntity> CodeBuilderData;

        /// <summary>
        /// Checkbox state for the form; it reaches the entity only when SaveInvJournalCodes copies
        /// it over.
        /// </summary>
        private bool _isExcludeFromCommission;

        #endregion
        #region Commands
        public RelayCommand AddCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }

        /// <summary>
        /// The bool parameter becomes isAddAnother in SaveInvJournalCodes.
        /// </summary>
        public RelayCommand<bool> SaveCommand { get; set; }

        public RelayCommand FilterCommand { get; set; }

        /// <summary>
        /// Parameter true opens an empty add form; false loads the selected code for editing.
        /// </summary>
        public RelayCommand<bool> OpenAddFormCommand { get; set; }

        public RelayCommand OpenCodeBuilderCommand { get; set; }

        public RelayCommand AddAnotherCommand { get; set; }

        public RelayCommand OpenAccountPickerCommand { get; set; }

        public RelayCommand OpenTaxDefPickerCommand { get; set; }

        public RelayCommand RemoveTaxCommand { get; set; }

        /// <summary>
        /// Writes the selected row's commission-exclusion flag straight to the database, outside
        /// the add/edit form.
        /// </summary>
        public RelayCommand OnCheckClickCommand { get; set; }

        public RelayCommand CloseAddFormCommand { get; set; }

        public RelayCommand CloseFormCommand { get; set; }
        #endregion
        #region Delegates
        public delegate void DlgtCloseAddForm();
        /// <summary>
        /// CloseForm always passes false.
        /// </summary>
        public delegate void DlgtCloseForm(bool isOk);
        public delegate void DlgtOpenAccountPicker();
        public delegate void DlgtOpenAddForm(bool isEdit);
        /// <summary>
        /// A true result means the code builder was confirmed, and only then are the selected
        /// entries saved.
        /// </summary>
        public delegate bool DlgtOpenCodeBuilder();
        /// <summary>
        /// Receives the tax names that are not already in InventoryExemptList.
        /// </summary>
        public delegate void DlgtOpenTaxDefPicker(List<string> pickerList);
        #endregion
        #region Events
        public event DlgtOpenAddForm EventOpenAddForm;
        public event DlgtOpenAccountPicker EventOpenAccountPicker;
        public event DlgtOpenTaxDefPicker EventOpenTaxDefPicker;
        public event DlgtOpenCodeBuilder EventOpenCodeBuilder;
        public event DlgtCloseAddForm EventCloseAddForm;
        public event DlgtCloseForm EventCloseForm;
        #endregion

        /// <summary>
        /// Wires every command except AddCommand, which stays null here.
        /// </summary>
        public InvJournalCodesViewModel()
        {
            _commonAccessDB = new CommonAccessDB();
            _invJournalCodesDB = new InvJournalCodesDB();
            DeleteCommand = new RelayCommand(DeleteInvJournalCodes);
            SaveCommand = new RelayCommand<bool>(SaveInvJournalCodes);
            FilterCommand = new RelayCommand(FilterRecord);
            OpenAddFormCommand = new RelayCommand<bool>(LoadAddEditForm);
            OpenCodeBuilderCommand = new RelayCommand(OpenCodeBuilder);
            OpenAccountPickerCommand = new RelayCommand(OpenAccountPicker);
            AddAnotherCommand = new RelayCommand(AddAnotherInvJournalCodes);
            OpenTaxDefPickerCommand = new RelayCommand(OpenTaxDefPicker);
            RemoveTaxCommand = new RelayCommand(RemoveTax);
            OnCheckClickCommand = new RelayCommand(ExcludeFromCommission);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            CloseFormCommand = new RelayCommand(CloseForm);
            // Async void and not awaited, so the constructor returns before the data arrives; the
            // list fills in when the load finishes and the filter runs.
            GetAllInvJournalCodes();
        }

        #region Properties

        /// <summary>
        /// Replaced with a new collection each time a form loads; RemoveTax and OpenTaxDefPicker
        /// work on whichever instance is current.
        /// </summary>
        public ObservableCollection<string> InventoryExemptList
        {
            get
            {
                return _inventoryExemptList;
            }

            set
            {
                _inventoryExemptList = value;
                RaisePropertyChanged(() => InventoryExemptList);
            }
        }

        public string SelectedTax
        {
            get
            {
                return _selectedTax;
            }

            set
            {
                _selectedTax = value;
                RaisePropertyChanged(() => SelectedTax);
            }
        }

        public ObservableCollection<string> OptFieldNameList
        {
            get
            {
                return _optFieldNameList;
            }

            set
            {
                _optFieldNameList = value;
                RaisePropertyChanged(() => OptFieldNameList);
            }
        }

        private string[] _optFieldValueList = new string[6];

        public string[] OptFieldValueList
        {
            get
            {
                return _optFieldValueList;
            }
            set
            {
                _optFieldValueList = value;
                RaisePropertyChanged(() => OptFieldValueList);
            }
        }

        public ObservableCollection<InvJournalCodesEntity> JournalCodeList
        {
            get
            {
                return _journalCodeList;
            }
            set
            {
                _journalCodeList = value;
                RaisePropertyChanged(() => JournalCodeList);
            }
        }

        public InvJournalCodesEntity SelectedJournalCodeData
        {
            get
            {
                return _selectedJournalCodeData;
            }

            set
            {
                _selectedJournalCodeData = value;
                RaisePropertyChanged(() => SelectedJournalCodeData);
            }
        }

        public bool ShowInactive
        {
            get
            {
                return _showInactive;
            }

            set
            {
                _showInactive = value;
                RaisePropertyChanged(() => ShowInactive);
            }
        }

        /// <summary>
        /// The setter refilters at once with the new text. Other refilters (FilterRecord, reloads)
        /// pass no text, so they drop the search filter even while SearchText still holds a value.
        /// </summary>
        public string SearchText
        {
            get
            {
                return _searchText;
            }

            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
                GetFilteredInvJournalCodes(value);
            }
        }

        public bool IsAddMode
        {
            get
            {
                return _isAddMode;
            }

            set
            {
                _isAddMode = value;
                RaisePropertyChanged(() => IsAddMode);
            }
        }

        public InvEntity InventoryData
        {
            get
            {
                return _inventoryData;
            }

            set
            {
                _inventoryData = value;
                RaisePropertyChanged(() => InventoryData);
            }
        }

        /// <summary>
        /// Reads and writes the entity's PartNumber and also raises IsValid, because validity
        /// depends on it.
        /// </summary>
        public string PartNumber
        {
            get
            {
                return _inventoryData.PartNumber;
            }
            set
            {
                _inventoryData.PartNumber = value;
                RaisePropertyChanged(() => PartNumber);
                RaisePropertyChanged(() => IsValid);
            }
        }

        public string Description
        {
            get
            {
                return _inventoryData.Desc;
            }
            set
            {
                _inventoryData.Desc = value;
                RaisePropertyChanged(() => Description);
                RaisePropertyChanged(() => IsValid);
            }
        }

        /// <summary>
        /// Raises IsValid too, since a null or empty GL number makes the form invalid.
        /// </summary>
        public string GLNumber
        {
            get
            {
                return _gLNumber;
            }
            set
            {
                _gLNumber = value;
                RaisePropertyChanged(() => GLNumber);
                RaisePropertyChanged(() => IsValid);
            }
        }

        public string AccountDesc
        {
            get
            {
                return _accountDesc;
            }

            set
            {
                _accountDesc = value;
                RaisePropertyChanged(() => AccountDesc);
            }
        }

        public string Notes
        {
            get
            {
                return _inventoryData.AddInfo;
            }
            set
            {
                _inventoryData.AddInfo = value;
                RaisePropertyChanged(() => Notes);
            }
        }

        public bool IsInactive
        {
            get
            {
                return _inventoryData.IsInactive;
            }
            set
            {
                _inventoryData.IsInactive = value;
                RaisePropertyChanged(() => IsInactive);
            }
        }

        public string Field1
        {
            get
            {
                return _inventoryData.Field1;
            }
            set
            {
                _inventoryData.Field1 = value;
                RaisePropertyChanged(() => Field1);
            }
        }

        public string Field2
        {
            get
            {
                return _inventoryData.Field2;
            }
            set
            {
                _inventoryData.Field2 = value;
                RaisePropertyChanged(() => Field2);
            }
        }

        public string Field3
        {
            get
            {
                return _inventoryData.Field3;
            }
            set
            {
                _inventoryData.Field3 = value;
                RaisePropertyChanged(() => Field3);
            }
        }

        public string Field4
        {
            get
            {
                return _inventoryData.Field4;
            }
            set
            {
                _inventoryData.Field4 = value;
                RaisePropertyChanged(() => Field4);
            }
        }

        public string Field5
        {
            get
            {
                return _inventoryData.Field5;
            }
            set
            {
                _inventoryData.Field5 = value;
                RaisePropertyChanged(() => Field5);
            }
        }

        public string Field6
        {
            get
            {
                return _inventoryData.Field6;
            }
            set
            {
                _inventoryData.Field6 = value;
                RaisePropertyChanged(() => Field6);
            }
        }

        /// <summary>
        /// True only when part number, description and GL number are all non-empty; e.g. "A1",
        /// "Widget" and a null GL number give false. Notes and Field1–Field6 are not checked.
        /// </summary>
        public bool IsValid
        {
            get
            {
                //if invalid, return false
                if (string.IsNullOrEmpty(PartNumber))
                {
                    return false;
                }
                if (string.IsNullOrEmpty(Description))
                {
                    return false;
                }

                if (string.IsNullOrEmpty(GLNumber))
                {
                    return false;
                }

                return true;
            }
        }

        public bool IsExcludeFromCommission
        {
            get
            {
                return _isExcludeFromCommission;
            }
            set
            {
                _isExcludeFromCommission = value;
                RaisePropertyChanged(() => IsExcludeFromCommission);
            }
        }
        #endregion

        #region Actions

        /// <summary>
        /// Also used after a failed save, to reopen the form in the same mode.
        /// </summary>
        private void OpenAddForm(bool isAddForm)
        {
            if (EventOpenAddForm != null)
            {
                EventOpenAddForm.Invoke(isAddForm);
            }
        }
        public void OpenAccountPicker()
        {
            if (EventOpenAccountPicker != null)
            {
                EventOpenAccountPicker.Invoke();
            }
        }
        /// <summary>
        /// Loads every tax definition name and offers only those not already exempted. For example,
        /// all names {A,B,C} with exempt {B} give [A,C]. A null result still raises the event, with
        /// an empty list. Matching uses ordinary string equality, so case counts.
        /// </summary>
        public async void OpenTaxDefPicker()
        {
            List<string> pickerList = new List<string>();
            var tax = await _invJournalCodesDB.GetAllTaxDefNames();
            if (tax != null)
            {
                foreach (string item in tax)
                {
                    if (!InventoryExemptList.Contains(item))
                    {
                        pickerList.Add(item);
                    }
                }
            }
            if (EventOpenTaxDefPicker != null)
            {
                EventOpenTaxDefPicker.Invoke(pickerList);
            }
        }
        public async void OpenCodeBuilder()
        {
            // Invoke returns the last handler's result when several are attached; with none
            // attached, nothing is saved.
            if (EventOpenCodeBuilder != null && EventOpenCodeBuilder.Invoke())
            {
                await _invJournalCodesDB.SaveInvJournalCodeBuilderData(CodeBuilderData.Where(c => c.IsSelected == true).ToList());

                // The list reloads only when this setting is on; otherwise this method leaves it
                // as it is.
                if (NorreLio.Palladium.Common.Settings.mSysVariables.PL_VPNModeOn)
                {
                    GetAllInvJournalCodes();
                }
            }
        }
        public void CloseAddForm()
        {
            if (EventCloseAddForm != null)
            {
                EventCloseAddForm.Invoke();
            }
        }
        private void CloseForm()
        {
            if (EventCloseForm != null)
            {
                EventCloseForm.Invoke(false);
            }
        }
        /// <summary>
        /// Sends the selected row's PartNumber and IsExclCommission as they stand when the command
        /// runs. With no row selected, the resulting exception is caught and shown in the error
        /// dialog.
        /// </summary>
        private async void ExcludeFromCommission()
        {
            try
            {
                await _invJournalCodesDB.ExcludeJournalFromCommission(SelectedJournalCodeData.PartNumber, SelectedJournalCodeData.IsExclCommission);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Async void and not awaited by LoadAddEditForm, so the form can open before the names
        /// arrive; the property change then updates the view.
        /// </summary>
        private async void GetFieldNameList()
        {
            try
            {
                var optFieldNameList = await _commonAccessDB.GetInvOptionFields();
                OptFieldNameList = new ObservableCollection<string>(optFieldNameList);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Replaces the master list, then refilters without search text, keeping the selection if
        /// it is still listed.
        /// </summary>
        private async void GetAllInvJournalCodes()
        {
            try
            {
                var invJournalCodes = await _invJournalCodesDB.GetAllInvJournalCodes();
                _journalCodeListAll = new ObservableCollection<InvJournalCodesEntity>(invJournalCodes);
                GetFilteredInvJournalCodes();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Saves, then resets to an empty form instead of closing, and skips the reload.
        /// </summary>
        private void AddAnotherInvJournalCodes()
        {
            SaveInvJournalCodes(true);
        }

        /// <summary>
        /// Builds the exempt string, copies the commission flag onto the entity, then adds or edits
        /// depending on IsAddMode. Afterwards it either clears the form for the next entry or
        /// closes it. On any failure it shows the error and raises the open-form event again in the
        /// current mode.
        /// </summary>
        private async void SaveInvJournalCodes(bool isAddAnother = false)
        {
            try
            {
                StringBuilder builder = new StringBuilder();
                foreach (var item in _inventoryExemptList)
                {
                    builder.Append(item);
                    builder.Append("~");
                }
                
                // The flag lives in the view model, so it must be copied here or the saved entity
                // keeps its loaded value.
                _inventoryData.IsExclCommission = IsExcludeFromCommission;

                if (IsAddMode)
                {
                    await _invJournalCodesDB.AddInvJournal(_inventoryData, GLNumber, builder.ToString());
                }
                else
                {
                    await _invJournalCodesDB.EditInvJournal(_inventoryData, _oldPartNumber, GLNumber, builder.ToString());
                }

                // The add-another path replaces the entity with a fresh one but leaves IsAddMode
                // as it was.
                if (isAddAnother)
                {
                    SetAddForm();
                }
                else
                {
                    // The form is closed before any reload starts.
                    CloseAddForm();

                    if (NorreLio.Palladium.Common.Settings.mSysVariables.PL_VPNModeOn)
                    {
                        GetAllInvJournalCodes();
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                OpenAddForm(IsAddMode);
            }
        }

        /// <summary>
        /// Returns silently with no selection; only an explicit Yes in the confirmation box leads
        /// to the delete.
        /// </summary>
        private async void DeleteInvJournalCodes()
        {
            try
            {
                if (_selectedJournalCodeData == null)
                {
                    return;
                }

                MessageBoxResult messageBoxResult = MessageBox.Show(Palladium.Common.Shared.SystemVariables.Deleteconfirmation, Palladium.Common.Shared.SystemVariables.ApplicationProductName, System.Windows.MessageBoxButton.YesNo, MessageBoxImage.Question);

                if (messageBoxResult == MessageBoxResult.No)
                {
                    return;
                }

                // Deletes by the selected part number; the visible list is reloaded only in VPN
                // mode.
                await _invJournalCodesDB.DeleteInvJournal(_selectedJournalCodeData.PartNumber);
                if (NorreLio.Palladium.Common.Settings.mSysVariables.PL_VPNModeOn)
                {
                    GetAllInvJournalCodes();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Flips the inactive filter and refilters; no search text is passed.
        /// </summary>
        private void FilterRecord()
        {
            ShowInactive = !ShowInactive;
            GetFilteredInvJournalCodes();
        }

        /// <summary>
        /// Filters by inactive flag, sorts by Description or PartNumber depending on a shared
        /// setting, and then applies the search. Until the first load has finished the master list
        /// is null, and nothing happens.
        /// </summary>
        private void GetFilteredInvJournalCodes(string searchText = null)
        {
            try
            {
                if (_journalCodeListAll != null)
                {
                    var currentInvJournalCode = SelectedJournalCodeData;
                    //get only active invjournalcodes
                    if (ShowInactive)
                    {
                        JournalCodeList = new ObservableCollection<InvJournalCodesEntity>(_journalCodeListAll);
                    }
                    else
                    {
                        JournalCodeList = new ObservableCollection<InvJournalCodesEntity>(_journalCodeListAll.Where(p => p.IsInactive == false));
                    }
                    //sort order
                    JournalCodeList = Palladium.Common.Shared.SystemVariables.PL_InvSortDescription ? new ObservableCollection<InvJournalCodesEntity>(JournalCodeList.OrderBy(i => i.Description)) : new ObservableCollection<InvJournalCodesEntity>(JournalCodeList.OrderBy(i => i.PartNumber));

                    if (!string.IsNullOrEmpty(searchText))
                    {
                        // The search ignores case and matches part number or description, e.g.
                        // "ab" matches part "AB-100" and description "Slab".
                        searchText = searchText.ToLower();
                        JournalCodeList = new ObservableCollection<InvJournalCodesEntity>(_journalCodeList.Where(a => a.PartNumber.ToLower().Contains(searchText) || a.Description.ToLower().Contains(searchText)));
                    }

                    // Keeps the previous selection if it is still listed; otherwise it selects the
                    // first entry, or null when the list is empty.
                    SelectedJournalCodeData = JournalCodeList.Contains(currentInvJournalCode) ? currentInvJournalCode : JournalCodeList.FirstOrDefault();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// A null selection is ignored; Remove takes out the first equal entry only.
        /// </summary>
        private void RemoveTax()
        {
            try
            {
                if (SelectedTax == null)
                {
                    return;
                }

                InventoryExemptList.Remove(SelectedTax);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Prepares the form for a new code by replacing the entity and clearing the GL fields and
        /// exempt list.
        /// </summary>
        private void SetAddForm()
        {
            try
            {
                InventoryData = new InvEntity();
                // PartNumber and Description read through the entity, so they are raised by hand;
                // setting InventoryData alone does not notify them.
                RaisePropertyChanged(() => PartNumber);
                RaisePropertyChanged(() => Description);
                GLNumber = null;
                AccountDesc = null;
                InventoryExemptList = new ObservableCollection<string>();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Order matters: the old part number is captured first, because it is the key for the
        /// exempt, entity and account lookups that follow.
        /// </summary>
        private async Task SetEditForm()
        {
            try
            {
                _oldPartNumber = _selectedJournalCodeData.PartNumber;
                var exempts = await _invJournalCodesDB.GetInvExempts(_oldPartNumber);
                InventoryExemptList = new ObservableCollection<string>(exempts);
                InventoryData = await _invJournalCodesDB.GetJournalCodeData(_oldPartNumber);
                IsExcludeFromCommission = Convert.ToBoolean(InventoryData.IsExclCommission);
                // If no account description is found for ExpAcct, the GL fields are cleared. The
                // form then fails IsValid until an account is picked.
                var accountDesc = await _invJournalCodesDB.GetAccountDescription(InventoryData.ExpAcct);
                if (accountDesc == null)
                {
                    GLNumber = null;
                    AccountDesc = null;
                }
                else
                {
                    GLNumber = InventoryData.ExpAcct;
                    AccountDesc = accountDesc;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Loads field names in the background, sets the mode and clears the exempt list, then
        /// fills the form for add or edit.
        /// </summary>
        public async void LoadAddEditForm(bool isAddForm)
        {
            try
            {
                GetFieldNameList();
                IsAddMode = isAddForm;
                InventoryExemptList = new ObservableCollection<string>();
                if (isAddForm)
                {
                    SetAddForm();
                }
                else
                {
                    // With no selection, edit mode returns without opening the form, though
                    // IsAddMode and the exempt list have already been reset.
                    if (_selectedJournalCodeData == null)
                    {
                        return;
                    }
                    await SetEditForm();
                }
                // Reached only after the edit data has been awaited. Exceptions from SetEditForm
                // are rethrown to the catch here, so the form does not open on a failed load.
                OpenAddForm(isAddForm);

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        #endregion
    }
}
