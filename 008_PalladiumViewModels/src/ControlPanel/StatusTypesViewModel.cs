/*
 * Lists status types loaded through StatusTypesDB and lets the user filter out inactive rows,
 * search, add, edit and delete. The constructor wires the commands and starts the first load. The
 * view opens and closes the add/edit form by handling eventOpenAddForm and eventCloseAddForm. ID,
 * StatusTypeCode, StatusTypeDesc and Inactive all read and write one shared working entity, which
 * Save passes to AddStatusType and Edit passes to EditStatusType. After each write, GetStatusTypes
 * reloads the list, and IsInactiveShow decides whether inactive rows are kept.
 */
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;

namespace Palladium.ViewModels.ControlPanel
{
    public class StatusTypesViewModel : BaseViewModel
    {
        #region Declaration

        private StatusTypesEntity _statusTypeEntity;
        private StatusTypesEntity _selectedStatusType;
        /// <summary>
        /// Public backing field for IsInactiveShow; assigning it directly changes the filter
        /// without raising PropertyChanged.
        /// </summary>
        public bool _isInactiveShow;

        private StatusTypesDB _statusTypesdb;

        #endregion

        #region ICommands and Events

        public RelayCommand ReadAllCommand { get; set; }
        public RelayCommand<bool> OpenAddFormCommand { get; set; }
        /// <summary>
        /// Raised by OpenAddForm with true for edit mode and false for add mode; if no handler is
        /// attached, no form opens, but the working entity is still filled.
        /// </summary>
        public delegate void dlgtOpenAddForm(bool isEdit);
        public event dlgtOpenAddForm eventOpenAddForm;
        public RelayCommand CloseAddFormCommand { get; set; }
        public delegate void dlgtCloseAddForm();
        public event dlgtCloseAddForm eventCloseAddForm;
        #endregion

        #region Private Property

        private ObservableCollection<StatusTypesEntity> _statusTypesEntities { get; set; }
        private ObservableCollection<StatusTypesEntity> _selectedStatusTypesEntities { get; set; }
        private string _searchText { get; set; }

        #endregion

        #region Public Properties

        public RelayCommand SaveCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand EditCommand { get; set; }
        public RelayCommand FilterCommand { get; set; }
        public RelayCommand SearchCommand { get; set; }
        public ObservableCollection<StatusTypesEntity> StatusTypesEntities
        {
            get { return _statusTypesEntities; }
            set
            {
                _statusTypesEntities = value;
                RaisePropertyChanged(() => StatusTypesEntities);
            }
        }
        public ObservableCollection<StatusTypesEntity> SelectedStatusTypesEntities
        {
            get { return _selectedStatusTypesEntities; }
            set
            {
                _selectedStatusTypesEntities = value;
                RaisePropertyChanged(() => SelectedStatusTypesEntities);
            }
        }

        /// <summary>
        /// Working entity behind the form fields. The constructor creates it and the shown code
        /// never replaces it, so the forwarding properties below never see null.
        /// </summary>
        private StatusTypesEntity statusTypeEntity
        {
            get { return _statusTypeEntity; }
            set
            {
                _statusTypeEntity = value;
                RaisePropertyChanged(() => statusTypeEntity);
            }
        }
        public StatusTypesEntity SelectedStatusType
        {
            get { return _selectedStatusType; }
            set
            {
                _selectedStatusType = value;
                RaisePropertyChanged(() => SelectedStatusType);
            }
        }
        /// <summary>
        /// Each form property forwards to the working entity, so a binding that edits these values
        /// changes the exact object later sent to the repository.
        /// </summary>
        public long ID
        {
            get { return this.statusTypeEntity.ID; }
            set
            {
                this.statusTypeEntity.ID = value;
                base.RaisePropertyChanged("ID");
            }
        }

        public string StatusTypeCode
        {
            get { return this.statusTypeEntity.StatusTypeCode; }
            set
            {
                this.statusTypeEntity.StatusTypeCode = value;
                base.RaisePropertyChanged("StatusTypeCode");
            }
        }

        public string StatusTypeDesc
        {
            get { return this.statusTypeEntity.StatusTypeDesc; }
            set
            {
                this.statusTypeEntity.StatusTypeDesc = value;
                base.RaisePropertyChanged("StatusTypeDesc");
            }
        }

        public bool Inactive
        {
            get { return this.statusTypeEntity.Inactive; }
            set
            {
                this.statusTypeEntity.Inactive = value;
                base.RaisePropertyChanged("Inactive");
            }
        }
        /// <summary>
        /// The search runs before the change notification, so every keystroke can move
        /// SelectedStatusType.
        /// </summary>
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                SetSearchRowSelected();
                RaisePropertyChanged("SearchText");
            }
        }

        /// <summary>
        /// The code must contain a non-whitespace character, but the description only has to be
        /// non-empty: a description of "  " passes while a code of "  " fails.
        /// </summary>
        public bool IsValidSave
        {
            get
            {
                bool _isvalid;
                _isvalid = !string.IsNullOrWhiteSpace(StatusTypeCode) && !string.IsNullOrEmpty(StatusTypeDesc);
                return _isvalid;
            }
        }

        public bool IsInactiveShow
        {
            get { return _isInactiveShow; }
            set
            {
                _isInactiveShow = value;
                RaisePropertyChanged("IsInactiveShow");
            }
        }
        #endregion

        #region Constructor

        public StatusTypesViewModel()
        {
            _statusTypesdb = new StatusTypesDB();

            this.StatusTypesEntities = new ObservableCollection<StatusTypesEntity>();
            this.SelectedStatusTypesEntities = new ObservableCollection<StatusTypesEntity>();
            // Any change to the multi-selection makes DeleteCommand re-query whether it can
            // execute.
            this.SelectedStatusTypesEntities.CollectionChanged += SelectedStatusTypesEntities_CollectionChanged;

            this.statusTypeEntity = new StatusTypesEntity();

            ReadAllCommand = new RelayCommand(() => GetStatusTypes());
            SaveCommand = new RelayCommand(SaveStatusTypes);
            DeleteCommand = new RelayCommand(DeleteStatusTypes);
            EditCommand = new RelayCommand(EditStatusTypes);
            FilterCommand = new RelayCommand(FilterRecord);
            SearchCommand = new RelayCommand(SetSearchRowSelected);
            OpenAddFormCommand = new RelayCommand<bool>(OpenAddForm);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            this.IsInactiveShow = false;
            // The load is not awaited, so the constructor returns before the list is filled; load
            // errors are shown by GetStatusTypes itself.
            GetStatusTypes();
        }
        #endregion

        #region Commands

        private void SelectedStatusTypesEntities_CollectionChanged(object sender, System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            DeleteCommand.RaiseCanExecuteChanged();
        }

        /// <summary>
        /// Edit mode copies only the first selected row into the working entity. With nothing
        /// selected it does nothing and raises no event. Add mode resets to ID 0, empty strings and
        /// active.
        /// </summary>
        public void OpenAddForm(bool isEditForm)
        {
            if (isEditForm)
            {
                if (SelectedStatusTypesEntities.Count() > 0)
                {
                    this.ID = SelectedStatusTypesEntities[0].ID;
                    this.StatusTypeCode = SelectedStatusTypesEntities[0].StatusTypeCode;
                    this.StatusTypeDesc = SelectedStatusTypesEntities[0].StatusTypeDesc;
                    this.Inactive = SelectedStatusTypesEntities[0].Inactive;

                    if (eventOpenAddForm != null)
                        eventOpenAddForm(isEditForm);
                }
            }
            else
            {
                this.ID = 0;
                this.StatusTypeCode = string.Empty;
                this.StatusTypeDesc = string.Empty;
                this.Inactive = false;

                if (eventOpenAddForm != null)
                    eventOpenAddForm(isEditForm);
            }
        }

        public void CloseAddForm()
        {
            if (eventCloseAddForm != null)
                eventCloseAddForm();
        }
        public async Task GetStatusTypes()
        {
            try
            {
                // Each load replaces the collection instead of changing it, so bindings get a new
                // instance. For example, 5 records with 2 inactive end up as 3 rows when
                // IsInactiveShow is false. The second assignment raises PropertyChanged a second
                // time.
                var result = await _statusTypesdb.GetStatusTypesList();
                this.StatusTypesEntities = new ObservableCollection<StatusTypesEntity>(result);
                if (!IsInactiveShow)
                {
                    StatusTypesEntities = new ObservableCollection<StatusTypesEntity>(StatusTypesEntities.Where(A => A.Inactive == false));
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }

        }
        private async void SaveStatusTypes()
        {
            try
            {
                // The form closes only if the add succeeds; if it throws, the catch shows the
                // error and the form stays open.
                await _statusTypesdb.AddStatusType(statusTypeEntity);

                CloseAddForm();

                // The reload is awaited so the reselection below searches the fresh list.
                await GetStatusTypes();

                if (this.StatusTypesEntities != null && this.StatusTypesEntities.Count > 0)
                {
                    // Reselects the saved row by a case-insensitive code match. If the saved row
                    // is inactive and hidden, this yields null and clears the selection.
                    this.SelectedStatusType = this.StatusTypesEntities.Where(x => x.StatusTypeCode.ToLower() == this.statusTypeEntity.StatusTypeCode.ToLower()).FirstOrDefault();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                // On failure, the selection falls back to the first row when the list has any.
                if (this.StatusTypesEntities != null && this.StatusTypesEntities.Count > 0)
                {
                    this.SelectedStatusType = this.StatusTypesEntities.FirstOrDefault();
                }
            }
        }
        private async void EditStatusTypes()
        {
            try
            {
                // Sends the working entity, which holds the ID copied in OpenAddForm, to the
                // repository; the form closes only if this call returns.
                await _statusTypesdb.EditStatusType(statusTypeEntity);

                CloseAddForm();
                // Starts the reload without waiting for it.
                GetStatusTypes();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private async void DeleteStatusTypes()
        {
            try
            {
                // An empty or null selection returns before the confirmation dialog; answering No
                // also leaves everything unchanged.
                if (this.SelectedStatusTypesEntities == null || this.SelectedStatusTypesEntities.Count == 0)
                    return;

                if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                    return;

                // Walks the selection from the last index down and deletes by StatusTypeCode
                // rather than ID. Each await can let the selection change, so the Count check
                // skips any index that no longer exists.
                for (int i = this.SelectedStatusTypesEntities.Count - 1; i >= 0; i--)
                {
                    if (this.SelectedStatusTypesEntities.Count > i)
                        await _statusTypesdb.DeleteStatusType(this.SelectedStatusTypesEntities[i].StatusTypeCode);
                }
                // Reloads once after all deletions. If one delete throws, the remaining rows are
                // skipped and no reload happens.
                GetStatusTypes();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }

        }

        /// <summary>
        /// Flips whether inactive rows are shown, then reloads so the new filter takes effect.
        /// </summary>
        private void FilterRecord()
        {
            if (this.IsInactiveShow)
                this.IsInactiveShow = false;
            else
                this.IsInactiveShow = true;

            GetStatusTypes();
        }
        #endregion

        #region Private Methods

        /// <summary>
        /// Every per-column lookup re-announces IsValidSave and returns an empty message. No field
        /// is ever flagged; validation only toggles IsValidSave.
        /// </summary>
        public override string this[string columnName]
        {
            get
            {
                RaisePropertyChanged("IsValidSave");
                return string.Empty;
            }
        }

        /// <summary>
        /// Case-insensitive prefix match on either code or description. The first match becomes
        /// SelectedStatusType; for example, "ac" selects a row coded "ACT". Empty text or no match
        /// leaves the selection as it was.
        /// </summary>
        private void SetSearchRowSelected()
        {
            if (!string.IsNullOrEmpty(this.SearchText))
            {
                if (this.StatusTypesEntities.Where(a => a.StatusTypeCode.ToLower().StartsWith(this.SearchText.ToLower()) || a.StatusTypeDesc.ToLower().StartsWith(this.SearchText.ToLower())).Count() > 0)
                    this.SelectedStatusType = this.StatusTypesEntities.Where(a => a.StatusTypeCode.ToLower().StartsWith(this.SearchText.ToLower()) || a.StatusTypeDesc.ToLower().StartsWith(this.SearchText.ToLower())).FirstOrDefault();
            }
        }
        #endregion
    }
}
