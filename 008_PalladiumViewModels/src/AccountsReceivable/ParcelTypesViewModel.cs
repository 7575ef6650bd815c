/*
 * Maintains the list of parcel types shown in a screen and the add/edit form for one parcel type.
 * The constructor starts an asynchronous load that fills a full cached list, and every change to
 * the search text or the inactive toggle rebuilds the displayed list from that cache. Opening the
 * form creates a fresh working entity, copying the selected row into it in edit mode, and Save
 * uses the mode recorded at that moment to choose between add and edit. After any add, edit or
 * delete succeeds, the full list is reloaded from the database and filtered again. Opening and
 * closing of the windows is left to subscribers of the events.
 */
namespace Palladium.ViewModels.AccountsReceivable
{
    using System;
    using System.Collections.ObjectModel;
    using System.Linq;
    using System.Windows;

    using DataAccess.Repository.AccountsReceivable;
    using Entities;
    using CustomControls;
    using GalaSoft.MvvmLight.Command;
    using Common.Shared;

    public class ParcelTypesViewModel : BaseViewModel
    {
        #region Membervariables
        private ParcelTypesDB _parcelTypesDB;
        /// <summary>
        /// Unfiltered copy of every parcel type from the last load. It stays null until the first
        /// load completes, and filtering is skipped while it is null.
        /// </summary>
        private ObservableCollection<InvoiceDocParcelsEntity> _parcelTypeListAll;
        private ObservableCollection<InvoiceDocParcelsEntity> _parcelTypeList;
        private InvoiceDocParcelsEntity _selectedParcelTypeData;
        private bool _showInactive;
        private string _searchText;
        /// <summary>
        /// Working copy bound to the add/edit form. The per-field properties below read and write
        /// through it, so they must not be used before OpenAddForm has assigned it.
        /// </summary>
        private InvoiceDocParcelsEntity _parcelTypeEntity;
        /// <summary>
        /// Key of the row being edited, captured before the form can change ParcelType. It is
        /// passed to the edit call together with the edited entity.
        /// </summary>
        private string _oldParcelType;
        /// <summary>
        /// Set by each OpenAddForm call and read by Save to choose between add and edit.
        /// </summary>
        private bool _isEditMode;
        #endregion Membervariables

        #region Properties
        public RelayCommand AddCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand SaveCommand { get; set; }
        public RelayCommand FilterCommand { get; set; }
        public RelayCommand<bool> OpenAddFormCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }
        public RelayCommand CloseFormCommand { get; set; }

        public ObservableCollection<InvoiceDocParcelsEntity> ParcelTypeList
        {
            get { return _parcelTypeList; }
            set
            {
                _parcelTypeList = value;
                RaisePropertyChanged(() => ParcelTypeList);
            }
        }

        public InvoiceDocParcelsEntity SelectedParcelTypeData
        {
            get { return _selectedParcelTypeData; }
            set
            {
                _selectedParcelTypeData = value;
                RaisePropertyChanged(() => SelectedParcelTypeData);
            }
        }

        public bool ShowInactive
        {
            get { return _showInactive; }
            set
            {
                _showInactive = value;
                RaisePropertyChanged(() => ShowInactive);
            }
        }

        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
                // Filtering runs on every change to the text, so the grid narrows as the user
                // types.
                GetFilteredParcelTypes(value);
            }
        }

        public InvoiceDocParcelsEntity ParcelTypeEntity
        {
            get { return _parcelTypeEntity; }
            set
            {
                _parcelTypeEntity = value;
                RaisePropertyChanged(() => ParcelTypeEntity);
            }
        }

        public string ParcelType
        {
            get { return _parcelTypeEntity.ParcelType; }
            set
            {
                _parcelTypeEntity.ParcelType = value;
                RaisePropertyChanged(() => ParcelType);
                // Every form field setter also raises IsValid, so a binding on IsValid is
                // re-evaluated after each edit.
                RaisePropertyChanged(() => IsValid);
            }
        }

        public string ParcelTypeDescription
        {
            get { return _parcelTypeEntity.ParcelTypeDescription; }
            set
            {
                _parcelTypeEntity.ParcelTypeDescription = value;
                RaisePropertyChanged(() => ParcelTypeDescription);
                RaisePropertyChanged(() => IsValid);
            }
        }

        public decimal Weight
        {
            get { return _parcelTypeEntity.Mass; }
            set
            {
                _parcelTypeEntity.Mass = value;
                RaisePropertyChanged(() => Weight);
                RaisePropertyChanged(() => IsValid);
            }
        }

        public decimal Height
        {
            get { return _parcelTypeEntity.Height; }
            set
            {
                _parcelTypeEntity.Height = value;
                RaisePropertyChanged(() => Height);
                RaisePropertyChanged(() => IsValid);
            }
        }

        public decimal Length
        {
            get { return _parcelTypeEntity.Length; }
            set
            {
                _parcelTypeEntity.Length = value;
                RaisePropertyChanged(() => Length);
                RaisePropertyChanged(() => IsValid);
            }
        }

        public decimal Width
        {
            get { return _parcelTypeEntity.Width; }
            set
            {
                _parcelTypeEntity.Width = value;
                RaisePropertyChanged(() => Width);
                RaisePropertyChanged(() => IsValid);
            }
        }

        public bool IsInactive
        {
            get { return _parcelTypeEntity.IsInactive; }
            set
            {
                _parcelTypeEntity.IsInactive = value;
                RaisePropertyChanged(() => IsInactive);
            }
        }

        /// <summary>
        /// Requires a non-empty type and description and non-zero values for all four measurements.
        /// For example, ParcelType "A", description "Box", Weight 2, Height 0 gives false. Only
        /// zero fails the measurement check, so negative values pass.
        /// </summary>
        public bool IsValid
        {
            get
            {
                if (string.IsNullOrEmpty(ParcelType))
                {
                    return false;
                }

                if (string.IsNullOrEmpty(ParcelTypeDescription))
                {
                    return false;
                }

                if (Weight == 0 || Height == 0 || Length == 0 || Width == 0)
                {
                    return false;
                }

                // Return True if all validation passed
                return true;
            }
        }
        #endregion Properties

        #region Private/Public Methods

        /// <summary>
        /// Commands are wired before the load starts. Because GetAllParcelTypes is async void, the
        /// constructor returns before the data arrives, and ParcelTypeList stays null until then.
        /// </summary>
        public ParcelTypesViewModel()
        {
            _parcelTypesDB = new ParcelTypesDB();
            DeleteCommand = new RelayCommand(DeleteParcelTypes);
            SaveCommand = new RelayCommand(SaveParcelTypes);
            FilterCommand = new RelayCommand(FilterRecord);
            OpenAddFormCommand = new RelayCommand<bool>(OpenAddForm);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            CloseFormCommand = new RelayCommand(CloseForm);
            GetAllParcelTypes();
        }
        /// <summary>
        /// With isEditForm true and no selected row, nothing happens and the form is not opened.
        /// The mode is still recorded before that check.
        /// </summary>
        public void OpenAddForm(bool isEditForm)
        {
            _isEditMode = isEditForm;
            if (isEditForm)
            {
                if (_selectedParcelTypeData != null)
                {
                    // A new entity is used instead of the selected row itself, so edits in the
                    // form do not change the grid row until the save succeeds and the list is
                    // reloaded.
                    _parcelTypeEntity = new InvoiceDocParcelsEntity();
                    _oldParcelType = _selectedParcelTypeData.ParcelType;
                    // Values are assigned through the properties, not through the entity, so
                    // change notifications fire and the form and IsValid refresh.
                    ParcelType = _selectedParcelTypeData.ParcelType;
                    ParcelTypeDescription = _selectedParcelTypeData.ParcelTypeDescription;
                    Weight = _selectedParcelTypeData.Mass;
                    Height = _selectedParcelTypeData.Height;
                    Length = _selectedParcelTypeData.Length;
                    Width = _selectedParcelTypeData.Width;
                    IsInactive = _selectedParcelTypeData.IsInactive;
                   

                    if (EventOpenAddForm != null)
                    {
                        EventOpenAddForm(isEditForm);
                    }
                }
            }
            else
            {
                _parcelTypeEntity = new InvoiceDocParcelsEntity();
                if (EventOpenAddForm != null)
                {
                    EventOpenAddForm(isEditForm);
                }
            }
        }
        public void CloseAddForm()
        {
            if (EventCloseAddForm != null)
            {
                EventCloseAddForm();
            }
        }

        private void CloseForm()
        {
            if (EventCloseForm != null)
            {
                EventCloseForm(false);
            }
        }

        /// <summary>
        /// Exceptions are caught inside this method because callers cannot await async void. The
        /// refilter is called without search text, so the rebuilt list reflects only the inactive
        /// setting until SearchText changes again.
        /// </summary>
        public async void GetAllParcelTypes()
        {
            try
            {
                var parcelTypes = await _parcelTypesDB.GetAllParcelTypes();
                // The whole result is cached so that later searches and toggles filter in memory
                // without another database call.
                _parcelTypeListAll = new ObservableCollection<InvoiceDocParcelsEntity>(parcelTypes);

                GetFilteredParcelTypes();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private async void AddParcelTypes()
        {
            try
            {
                await _parcelTypesDB.AddParcelType(ParcelTypeEntity);
                // The form closes only after the awaited save returns. If the save throws, the
                // error dialog appears and the form stays open with its values.
                CloseAddForm();
                GetAllParcelTypes();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private async void EditParcelTypes()
        {
            try
            {
                // The previous key goes with the entity so the stored record can still be
                // identified after ParcelType has been changed in the form.
                await _parcelTypesDB.EditParcelType(ParcelTypeEntity, _oldParcelType);
                CloseAddForm();
                GetAllParcelTypes();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }
        private void SaveParcelTypes()
        {
            if(_isEditMode)
            {
                EditParcelTypes();
            }
            else
            {
                AddParcelTypes();
            }
        }
        /// <summary>
        /// Deletion is keyed by the selected row's ParcelType. Answering No in the confirmation, or
        /// having no selection, leaves the data unchanged.
        /// </summary>
        private async void DeleteParcelTypes()
        {
            try
            {
                if (_selectedParcelTypeData == null)
                    return;
                if (System.Windows.MessageBox.Show(SystemVariables.Deleteconfirmation,
                        SystemVariables.ApplicationProductName,
                        System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question)
                    == System.Windows.MessageBoxResult.No) return;
                await _parcelTypesDB.DeleteParcelType(_selectedParcelTypeData.ParcelType);
                GetAllParcelTypes();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Each call flips between showing and hiding inactive parcel types. The current search
        /// text is not passed along.
        /// </summary>
        private void FilterRecord()
        {
            ShowInactive = !ShowInactive;
            GetFilteredParcelTypes();
        }

        /// <summary>
        /// Filtering happens in two stages: first inactive rows are dropped unless ShowInactive is
        /// set, then a case-insensitive substring match on ParcelType is applied. For example, the
        /// search "BOX" becomes "box" and matches "Small Box". A new collection replaces
        /// ParcelTypeList each time, so bindings see a new instance.
        /// </summary>
        private void GetFilteredParcelTypes(string searchText = null)
        {
            if (_parcelTypeListAll != null)
            {
                if (_showInactive)
                {
                    ParcelTypeList = new ObservableCollection<InvoiceDocParcelsEntity>(_parcelTypeListAll);
                }
                else
                {
                    ParcelTypeList = new ObservableCollection<InvoiceDocParcelsEntity>(_parcelTypeListAll.Where(p => !p.IsInactive));
                }

                if (!string.IsNullOrEmpty(searchText))
                {
                    searchText = searchText.ToLower();
                    // This stage filters _parcelTypeList, the result of the first stage, not the
                    // full cache, so the inactive rule still applies.
                    ParcelTypeList = new ObservableCollection<InvoiceDocParcelsEntity>(_parcelTypeList.Where(a => (a.ParcelType.ToLower().Contains(searchText))));
                }
            }

        }
        #endregion Private/Public Methods

        #region Events
        /// <summary>
        /// The bool tells subscribers whether the form opens in edit mode.
        /// </summary>
        public delegate void DlgtOpenAddForm(bool isEdit);
        public event DlgtOpenAddForm EventOpenAddForm;
        public delegate void DlgtCloseAddForm();
        public event DlgtCloseAddForm EventCloseAddForm;
        public delegate void DlgtCloseForm(bool isOk);
        public event DlgtCloseForm EventCloseForm;

        #endregion Events
    }
}
