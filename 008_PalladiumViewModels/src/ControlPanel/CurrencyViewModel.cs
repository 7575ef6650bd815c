/*
 * Manages a company's currency list. It loads currencies from CurrencyDB and splits them into home
 * and foreign lists. The user can add currencies picked from a currency dictionary, edit them,
 * delete them, and add new dictionary entries. One scratch CurrencyEntity backs the bound field
 * properties, and edits and dictionary saves send that same object to the database. Commands call
 * the load, save and filter methods, and event handlers show or hide the forms. Each successful
 * add, edit or delete is followed by a reload through GetCurrencies.
 */
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using GalaSoft.MvvmLight.CommandWpf;
using System;
using System.Linq;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Reflection;
using System.Windows;
using Palladium.CustomControls;
using Palladium.Common.Shared;
using GalaSoft.MvvmLight;
using Palladium.Common.Helpers;

namespace Palladium.ViewModels.ControlPanel
{
    public class CurrencyViewModel : BaseViewModel
    {
        #region VARIABLES

        /// <summary>
        /// Scratch entity that every field property below reads and writes. It is assigned only in
        /// the constructor, so form edits mutate this one object, and EditCurrency and
        /// SaveToDictionaryCurrency send it as it stands.
        /// </summary>
        CurrencyEntity _currencyEntity;

        ObservableCollection<CurrencyEntity> _currencyEntities;
        /// <summary>
        /// Dictionary entries whose codes are not yet in CurrencyEntities. FilterRecord narrows
        /// this list into SelectedCurrencyDictionaryEntities.
        /// </summary>
        ObservableCollection<CurrencyEntity> _currencyDictEntities;
        ObservableCollection<CurrencyEntity> _homeCurrencyEntities;
        ObservableCollection<CurrencyEntity> _foreignCurrencyEntities;
        /// <summary>
        /// Current row of the foreign list. Edit reads it, and delete removes it.
        /// </summary>
        CurrencyEntity _selectedCurrency;
        /// <summary>
        /// Dictionary entry picked in the picker. AddCurrency saves this one, not the scratch
        /// entity.
        /// </summary>
        CurrencyEntity _selectedCurrencyDict;
        ObservableCollection<CurrencyEntity> _selectedCurrencyDictionaryEntities;

        bool _isNewCompany;
        bool _isReadOnlyCode;
        /// <summary>
        /// Cleared by the first GetCurrencies run, so the missing-home-currency message from
        /// loading appears at most once per instance.
        /// </summary>
        bool _isInitialLoad = true;

        string _searchText;

        private CurrencyDB _currencydb;
        private CurrencyDB _currencyDicdb;

        #endregion

        #region EVENTS

        /// <summary>
        /// Each event is raised with a null-conditional invoke, so calling the matching method with
        /// no subscriber does nothing.
        /// </summary>
        public delegate void dlgtOpenPickerForm();
        public event dlgtOpenPickerForm eventOpenPickerForm;

        public delegate void dlgtClosePickerForm();
        public event dlgtClosePickerForm eventClosePickerForm;

        public delegate void dlgtOpenAddForm(bool isEdit);
        public event dlgtOpenAddForm eventOpenAddForm;

        public delegate void dlgtCloseAddForm();
        public event dlgtCloseAddForm eventCloseAddForm;

        public delegate void dlgtCloseForm();
        public event dlgtCloseForm eventCloseForm;

        #endregion

        #region COMMANDS

        /// <summary>
        /// OkCommand runs CloseForm. AddCommand saves the picked dictionary entry, EditCommand
        /// saves the scratch entity, and SaveToDictionaryCommand adds the scratch entity to the
        /// dictionary.
        /// </summary>
        public RelayCommand OkCommand { get; set; }
        public RelayCommand EditCommand { get; set; }
        public RelayCommand<bool> DeleteCommand { get; set; }
        public RelayCommand AddCommand { get; set; }
        public RelayCommand SaveToDictionaryCommand { get; set; }
        public RelayCommand CloseCommand { get; set; }
        public RelayCommand<bool> OpenAddFormCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }
        public RelayCommand OpenPickerFormCommand { get; set; }
        public RelayCommand ClosePickerFormCommand { get; set; }
        public RelayCommand<string> FilterCommand { get; set; }

        #endregion

        #region PROPERTIES

        private CurrencyEntity CurrencyEntity
        {
            get { return _currencyEntity; }
            set
            {
                _currencyEntity = value;
                RaisePropertyChanged(() => CurrencyEntity);
            }
        }

        public ObservableCollection<CurrencyEntity> CurrencyEntities
        {
            get { return _currencyEntities; }
            set
            {
                _currencyEntities = value;
                RaisePropertyChanged(() => CurrencyEntities);
            }
        }

        public ObservableCollection<CurrencyEntity> CurrencyDictEntities
        {
            get { return _currencyDictEntities; }
            set
            {
                _currencyDictEntities = value;
                RaisePropertyChanged(() => CurrencyDictEntities);
            }
        }

        public ObservableCollection<CurrencyEntity> HomeCurrencyEntities
        {
            get { return _homeCurrencyEntities; }
            set
            {
                _homeCurrencyEntities = value;
                RaisePropertyChanged(() => HomeCurrencyEntities);
            }
        }

        public ObservableCollection<CurrencyEntity> ForeignCurrencyEntities
        {
            get { return _foreignCurrencyEntities; }
            set
            {
                _foreignCurrencyEntities = value;
                RaisePropertyChanged(() => ForeignCurrencyEntities);
            }
        }

        public CurrencyEntity SelectedCurrency
        {
            get { return _selectedCurrency; }
            set
            {
                _selectedCurrency = value;
                RaisePropertyChanged(() => SelectedCurrency);
            }
        }

        public CurrencyEntity SelectedCurrencyDict
        {
            get { return _selectedCurrencyDict; }
            set
            {
                _selectedCurrencyDict = value;
                RaisePropertyChanged(() => SelectedCurrencyDict);
            }
        }

        public ObservableCollection<CurrencyEntity> SelectedCurrencyDictionaryEntities
        {
            get { return _selectedCurrencyDictionaryEntities; }
            set
            {
                _selectedCurrencyDictionaryEntities = value;
                RaisePropertyChanged(() => SelectedCurrencyDictionaryEntities);
            }
        }

        public bool IsNewCompany
        {
            get { return _isNewCompany; }
            set { _isNewCompany = value; }
        }

        public bool IsReadOnlyCode
        {
            get { return _isReadOnlyCode; }
            set
            {
                _isReadOnlyCode = value;
                RaisePropertyChanged(() => IsReadOnlyCode);
            }
        }

        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                // Each assignment refilters at once, before the change notification, so the
                // filtered list is current when bindings react.
                FilterRecord(SearchText);
                RaisePropertyChanged("SearchText");
            }
        }


        /// <summary>
        /// These wrappers forward to the scratch entity and need it to be non-null, which the
        /// constructor ensures before anything else can read them.
        /// </summary>
        public String CurrencyCode { get { return CurrencyEntity.CurrencyCode; } set { CurrencyEntity.CurrencyCode = value; RaisePropertyChanged(() => CurrencyCode); } }

        public String CurrencyName { get { return CurrencyEntity.CurrencyName; } set { CurrencyEntity.CurrencyName = value; RaisePropertyChanged(() => CurrencyName); } }

        public String CurrencySymbol { get { return CurrencyEntity.CurrencySymbol; } set { CurrencyEntity.CurrencySymbol = value; RaisePropertyChanged(() => CurrencySymbol); } }

        public Boolean IsTrailing { get { return CurrencyEntity.IsTrailing; } set { CurrencyEntity.IsTrailing = value; RaisePropertyChanged(() => IsTrailing); } }

        public String ThousandSymbol { get { return CurrencyEntity.ThousandSymbol; } set { CurrencyEntity.ThousandSymbol = value; RaisePropertyChanged(() => ThousandSymbol); } }

        public String DecimalSymbol { get { return CurrencyEntity.DecimalSymbol; } set { CurrencyEntity.DecimalSymbol = value; RaisePropertyChanged(() => DecimalSymbol); } }

        public byte DecimalPlaces { get { return CurrencyEntity.DecimalPlaces; } set { CurrencyEntity.DecimalPlaces = value; RaisePropertyChanged(() => DecimalPlaces); } }

        public String CentsName { get { return CurrencyEntity.CentsName; } set { CurrencyEntity.CentsName = value; RaisePropertyChanged(() => CentsName); } }

        public Boolean IsHomeCurrency { get { return CurrencyEntity.IsHomeCurrency; } set { CurrencyEntity.IsHomeCurrency = value; RaisePropertyChanged(() => IsHomeCurrency); } }

        public Boolean IsUpdateMon { get { return CurrencyEntity.IsUpdateMon; } set { CurrencyEntity.IsUpdateMon = value; RaisePropertyChanged(() => IsUpdateMon); } }

        public Boolean IsUpdateTue { get { return CurrencyEntity.IsUpdateTue; } set { CurrencyEntity.IsUpdateTue = value; RaisePropertyChanged(() => IsUpdateTue); } }

        public Boolean IsUpdateWed { get { return CurrencyEntity.IsUpdateWed; } set { CurrencyEntity.IsUpdateWed = value; RaisePropertyChanged(() => IsUpdateWed); } }

        public Boolean IsUpdateThu { get { return CurrencyEntity.IsUpdateThu; } set { CurrencyEntity.IsUpdateThu = value; RaisePropertyChanged(() => IsUpdateThu); } }

        public Boolean IsUpdateFri { get { return CurrencyEntity.IsUpdateFri; } set { CurrencyEntity.IsUpdateFri = value; RaisePropertyChanged(() => IsUpdateFri); } }

        public Boolean IsUpdateSat { get { return CurrencyEntity.IsUpdateSat; } set { CurrencyEntity.IsUpdateSat = value; RaisePropertyChanged(() => IsUpdateSat); } }

        public Boolean IsUpdateSun { get { return CurrencyEntity.IsUpdateSun; } set { CurrencyEntity.IsUpdateSun = value; RaisePropertyChanged(() => IsUpdateSun); } }

        public TimeSpan UpdateTime { get { return CurrencyEntity.UpdateTime; } set { CurrencyEntity.UpdateTime = value; RaisePropertyChanged(() => UpdateTime); } }
        

        /// <summary>
        /// True only when all six text fields are non-empty; DecimalPlaces and the schedule are not
        /// checked. Right after OpenAddForm(false), CentsName is "", so saving stays invalid until
        /// a cents name is entered.
        /// </summary>
        public Boolean IsValidSave
        {
            get
            {
                if (String.IsNullOrEmpty(CurrencyCode))
                {
                    return false;
                }
                else if (String.IsNullOrEmpty(CurrencyName))
                {
                    return false;
                }
                else if (String.IsNullOrEmpty(CurrencySymbol))
                {
                    return false;
                }
                else if (String.IsNullOrEmpty(ThousandSymbol))
                {
                    return false;
                }
                else if (String.IsNullOrEmpty(DecimalSymbol))
                {
                    return false;
                }
                else if (String.IsNullOrEmpty(CentsName))
                {
                    return false;
                }
                else
                {
                    return true;
                }
            }
        }

        /// <summary>
        /// Any read of this indexer, for any column, raises a change for IsValidSave and reports no
        /// error text. Validation is therefore carried by IsValidSave rather than by per-field
        /// messages.
        /// </summary>
        public override string this[string columnName]
        {
            get
            {
                RaisePropertyChanged(() => IsValidSave);
                return string.Empty;
            }
        }

        #endregion


        #region CONSTRUCTOR

        /// <summary>
        /// The home and foreign collections are created before GetCurrencies. The home-currency
        /// check after the first load reads them.
        /// </summary>
        public CurrencyViewModel()
        {
            // The scratch entity is created before the commands and the first load, because the
            // field properties dereference it.
            _currencydb = new CurrencyDB();
            CurrencyEntities = new ObservableCollection<CurrencyEntity>();
            HomeCurrencyEntities = new ObservableCollection<CurrencyEntity>();
            ForeignCurrencyEntities = new ObservableCollection<CurrencyEntity>();
            CurrencyEntity = new CurrencyEntity();

            EditCommand = new RelayCommand(EditCurrency);
            OkCommand = new RelayCommand(CloseForm);
            AddCommand = new RelayCommand(AddCurrency);
            SaveToDictionaryCommand = new RelayCommand(SaveToDictionaryCurrency);
            DeleteCommand = new RelayCommand<bool>(DeleteCurrency);
            OpenAddFormCommand = new RelayCommand<bool>(OpenAddForm);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            OpenPickerFormCommand = new RelayCommand(OpenPickerForm);
            ClosePickerFormCommand = new RelayCommand(ClosePickerForm);
            FilterCommand = new RelayCommand<string>(FilterRecord);
            // GetCurrencies is async void, so the constructor returns before the list arrives. The
            // collections stay empty until the awaited query finishes.
            GetCurrencies();
        }

        #endregion

        #region FUNCTIONS
        /// <summary>
        /// Closing is refused until at least one home currency exists. The same message is shown
        /// after the first load when none is found.
        /// </summary>
        public void CloseForm()
        {
            if (!HomeCurrencyEntities.Any())
            {
                MessageBox.Show(SystemVariables.CurrencyMessage, Assembly.GetEntryAssembly().GetName().Name, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                return;
            }
            eventCloseForm?.Invoke();
        }

        /// <summary>
        /// In edit mode the code is locked, and the form opens only when a currency is selected.
        /// Without a selection nothing happens. The update-day and UpdateTime values are copied
        /// from the selection as well.
        /// </summary>
        public void OpenAddForm(bool isEditForm)
        {
            // For a new record, only the text and format fields get defaults. The home flag,
            // update days and UpdateTime keep whatever the scratch entity last held.
            IsReadOnlyCode = isEditForm;
            if (isEditForm)
            {
                if (SelectedCurrency != null)
                {
                    CurrencyCode = SelectedCurrency.CurrencyCode;
                    CurrencyName = SelectedCurrency.CurrencyName;
                    CurrencySymbol = SelectedCurrency.CurrencySymbol;
                    IsTrailing = SelectedCurrency.IsTrailing;
                    ThousandSymbol = SelectedCurrency.ThousandSymbol;
                    DecimalSymbol = SelectedCurrency.DecimalSymbol;
                    DecimalPlaces = SelectedCurrency.DecimalPlaces;
                    CentsName = SelectedCurrency.CentsName;
                    IsHomeCurrency = SelectedCurrency.IsHomeCurrency;
                    IsUpdateMon = SelectedCurrency.IsUpdateMon;
                    IsUpdateTue = SelectedCurrency.IsUpdateTue;
                    IsUpdateWed = SelectedCurrency.IsUpdateWed;
                    IsUpdateThu = SelectedCurrency.IsUpdateThu;
                    IsUpdateFri = SelectedCurrency.IsUpdateFri;
                    IsUpdateSat = SelectedCurrency.IsUpdateSat;
                    IsUpdateSun = SelectedCurrency.IsUpdateSun;
                    UpdateTime = SelectedCurrency.UpdateTime;
                    eventOpenAddForm?.Invoke(isEditForm);
                }
            }
            else
            {
                CurrencyCode = string.Empty;
                CurrencyName = string.Empty;
                CurrencySymbol = string.Empty;
                IsTrailing = false;
                // Defaults of comma, dot and two places give a layout like 1,234.56 until the user
                // changes them.
                ThousandSymbol = ",";
                DecimalSymbol = ".";
                DecimalPlaces = 2;
                CentsName = "";
                eventOpenAddForm?.Invoke(isEditForm);
            }
        }

        public void CloseAddForm()
        {
            eventCloseAddForm?.Invoke();
        }

        /// <summary>
        /// Clears the scratch fields, so the later FilterRecord(CurrencyCode) call in
        /// GetAllCurrencyDictionary matches every dictionary entry.
        /// </summary>
        public void OpenPickerForm()
        {
            CurrencyCode = string.Empty;
            CurrencyName = string.Empty;
            CurrencySymbol = string.Empty;
            IsTrailing = true;
            ThousandSymbol = ",";
            DecimalSymbol = ".";
            DecimalPlaces = 2;
            CentsName = "";
            // Setting SearchText filters straight away. On the first opening, CurrencyDictEntities
            // is still null, so that filter does nothing.
            SearchText = "";
            SelectedCurrencyDictionaryEntities = new ObservableCollection<CurrencyEntity>();
            // The call is async void and not awaited, so the picker event can fire while the
            // dictionary list is still loading.
            GetAllCurrencyDictionary();
            eventOpenPickerForm?.Invoke();
        }

        public void ClosePickerForm()
        {
            eventClosePickerForm?.Invoke();
        }

        public async void GetCurrencies()
        {
            try
            {
                // The position is taken from the list before it is rebuilt, so the selection can
                // be restored by index. If SelectedCurrency is null or not a foreign row, IndexOf
                // returns -1.
                int selectedIndex = ForeignCurrencyEntities.IndexOf(SelectedCurrency);
                IEnumerable<CurrencyEntity> data = await _currencydb.GetCurrencyList();
                CurrencyEntities = new ObservableCollection<CurrencyEntity>(data);

                // Each currency goes to exactly one of the two lists, split on IsHomeCurrency.
                HomeCurrencyEntities = new ObservableCollection<CurrencyEntity>(CurrencyEntities.Where(A => A.IsHomeCurrency));
                ForeignCurrencyEntities = new ObservableCollection<CurrencyEntity>(CurrencyEntities.Where(A => !A.IsHomeCurrency));

                if (_isInitialLoad)
                {
                    _isInitialLoad = false;
                    if (!HomeCurrencyEntities.Any())
                    {
                        MessageBox.Show(SystemVariables.CurrencyMessage, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    }
                }

                // The index is clamped to the new list. With four foreign rows and the last (index
                // 3) deleted, 3 is no longer below the count of 3, so it becomes 2, the new last
                // row. An index of -1 becomes 0. If no foreign rows remain, SelectedCurrency is
                // left as it was.
                if (ForeignCurrencyEntities.Any())
                {
                    if (selectedIndex < 0)
                    {
                        selectedIndex = 0;
                    }
                    else if (selectedIndex >= ForeignCurrencyEntities.Count)
                    {
                        selectedIndex = ForeignCurrencyEntities.Count - 1;
                    }

                    SelectedCurrency = ForeignCurrencyEntities[selectedIndex];
                }
            }
            catch (Exception ex)
            {
                // Load failures are shown and not rethrown, so the lists keep whatever they last
                // held.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private async void AddCurrency()
        {
            try
            {
                // If the insert throws, the picker is not closed and no reload runs.
                await _currencydb.AddCurrency(SelectedCurrencyDict);
                ClosePickerForm();
                GetCurrencies();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private async void EditCurrency()
        {
            try
            {
                // The scratch entity holds the values copied in by OpenAddForm plus the user's
                // edits. On failure the form stays open.
                await _currencydb.EditCurrency(CurrencyEntity);
                CloseAddForm();
                GetCurrencies();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private async void DeleteCurrency(bool isKeyPressed = false)
        {
            try
            {
                // A confirmation is asked only when the delete came from a key press. Answering No
                // returns before anything is removed.
                if (isKeyPressed)
                {
                    if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                    {
                        return;
                    }
                }
                if (SelectedCurrency != null)
                {
                    // A home currency can be deleted only while IsNewCompany is true. Otherwise
                    // the exception is caught below and shown like any other error, and nothing is
                    // deleted.
                    if ((!IsNewCompany) && SelectedCurrency.IsHomeCurrency)
                    {
                        throw new InvalidUserOperationException(ExceptionMessage.CurrencyDeleteMessage);
                    }
                    await _currencydb.DeleteCurrency(SelectedCurrency.CurrencyCode);
                    GetCurrencies();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        public async void GetAllCurrencyDictionary()
        {
            try
            {
                IEnumerable<CurrencyEntity> data = await _currencydb.GetCurrencyDictionaryList();
                CurrencyDictEntities = new ObservableCollection<CurrencyEntity>(data);

                // Codes already in the company list are removed from the dictionary, so the picker
                // cannot offer them again. For example, if USD is in CurrencyEntities, the USD
                // dictionary entry is dropped. The default string comparison here is
                // case-sensitive.
                HashSet<string> ids = new HashSet<string>(CurrencyEntities.Select(x => x.CurrencyCode));
                CurrencyDictEntities = new ObservableCollection<CurrencyEntity>(CurrencyDictEntities.Where(x => !ids.Contains(x.CurrencyCode)));
                // After SaveToDictionaryCurrency, CurrencyCode still holds the code just saved, so
                // the list narrows to matches for it and SelectedCurrencyDict becomes the first
                // match.
                FilterRecord(CurrencyCode);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private async void SaveToDictionaryCurrency()
        {
            try
            {
                await _currencydb.AddCurrencyToDict(CurrencyEntity);
                CloseAddForm();
                GetAllCurrencyDictionary();
            }
            catch (Exception ex)
            {
                // The repository is replaced with a new CurrencyDB before the error is shown, so
                // later calls from this instance go through the new one.
                _currencydb = new CurrencyDB();
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private void FilterRecord(string searchText)
        {

            // Before the first dictionary load, there is nothing to filter and the current
            // selection is left alone.
            if (CurrencyDictEntities != null)
            {
                SelectedCurrencyDictionaryEntities = new ObservableCollection<CurrencyEntity>(CurrencyDictEntities);
                if (!string.IsNullOrEmpty(searchText))
                {
                    // The match is case-insensitive and by substring on code or name, so "us"
                    // matches a code "USD" and any name containing "us".
                    searchText = searchText.ToLower();
                    SelectedCurrencyDictionaryEntities = new ObservableCollection<CurrencyEntity>(CurrencyDictEntities.Where(a => a.CurrencyCode.ToLower().Contains(searchText) || a.CurrencyName.ToLower().Contains(searchText)));
                }
                // The first match is preselected for AddCurrency. If nothing matches, it becomes
                // null.
                SelectedCurrencyDict = SelectedCurrencyDictionaryEntities.FirstOrDefault();
            }

        }


        #endregion
    }
}
