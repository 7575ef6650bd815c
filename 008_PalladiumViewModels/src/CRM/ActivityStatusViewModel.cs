/*
 * Backs a screen that lists activity statuses, lets the user add, edit and delete them, and
 * filters the list by text and by an inactive flag. The constructor wires relay commands and
 * starts an asynchronous load from ActivityStatusDB into ActivityStatusDataEntities, the full
 * list. ActivityStatusEntities is the displayed subset, rebuilt from that list by
 * GetActvityStatusList and SetSearchRowSelected. The add/edit form is opened and closed through
 * two events for the view, and its fields are the StatusType, StatusDescription, IsInactive and
 * StatusGroup properties. OpenAddFormActivityStatus fills those fields before raising the open
 * event, and Save or Update read them back into a new entity, then close the form and reload the
 * list.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.CRM;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;

namespace Palladium.ViewModels.CRM
{
    public class ActivityStatusViewModel : BaseViewModel

    {
        /// <summary>
        /// Single data-access instance created in the constructor and used for every load, insert,
        /// update and delete.
        /// </summary>
        readonly ActivityStatusDB activityStatusDB;



        /// <summary>
        /// Raised by OpenAddFormActivityStatus; the argument is true for edit and false for add,
        /// passed straight from the command parameter.
        /// </summary>
        public delegate void dlgtOpenAddForm(bool isEdit);
        public event dlgtOpenAddForm eventOpenAddForm;

     
        /// <summary>
        /// Raised by CloseAddForm, which Save and Update call after their database write completes.
        /// </summary>
        public delegate void dlgtCloseAddForm();
        public event dlgtCloseAddForm eventCloseAddForm;


        string _showInactiveToolTipText;
        public string ShowInactiveToolTipText
        {
            set
            {
                _showInactiveToolTipText = value;
                RaisePropertyChanged(() => ShowInactiveToolTipText);
            }
            get
            {
                return _showInactiveToolTipText;
            }
        }
        private string _statusType;

        public string StatusType
        {
            get { return _statusType; }
            set
            {
                _statusType = value;
                RaisePropertyChanged("StatusType");
                // Null, empty or whitespace-only text such as "  " gives IsValidSave false; any
                // other text gives true.
                if (!string.IsNullOrEmpty(StatusType) && !string.IsNullOrWhiteSpace(StatusType))
                {
                    IsValidSave = true;
                }
                else
                {
                    IsValidSave = false;
                }


            }

        }
        private string _oldStatusType;

        /// <summary>
        /// Holds the type the row had when the edit form opened, so Update can send it alongside
        /// the current StatusType.
        /// </summary>
        public string OldStatusType
        {
            get { return _oldStatusType; }
            set { _oldStatusType = value; RaisePropertyChanged("OldStatusType"); }

        }
        private string _statusDescription;

        public string StatusDescription
        {
            get { return _statusDescription; }
            set { _statusDescription = value; RaisePropertyChanged("StatusDescription"); }
        }

        private string _searchText;

        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;

                // The filter runs before the change notification, so ActivityStatusEntities is
                // already rebuilt when SearchText listeners are notified.
                SetSearchRowSelected();
                RaisePropertyChanged("SearchText");
            }
        }

        private bool _isInActive;

        /// <summary>
        /// Form field for the edited record's inactive flag, separate from IsInactiveShow, which
        /// controls list filtering.
        /// </summary>
        public bool IsInactive
        {
            get { return _isInActive; }
            set { _isInActive = value; RaisePropertyChanged("IsInactive"); }

        }

        private Entities.ActivityStatusEntity _selectedActivityStatusEntity { get; set; }

        public Entities.ActivityStatusEntity SelectedActivityStatusEntity
        {
            get { return _selectedActivityStatusEntity; }
            set
            {
                _selectedActivityStatusEntity = value;
                RaisePropertyChanged(() => SelectedActivityStatusEntity);
            }
        }
        private Entities.ActivityStatusEntity _addactivityStatusEntity { get; set; }

        public Entities.ActivityStatusEntity AddactivityStatusEntity
        {
            get { return _addactivityStatusEntity; }
            set
            {
                _addactivityStatusEntity = value;
                RaisePropertyChanged(() => AddactivityStatusEntity);
            }
        }

        private ObservableCollection<Entities.ActivityStatusEntity> _activityStatusEntity { get; set; }

        /// <summary>
        /// Displayed list; every filter or reload replaces it with a new collection rather than
        /// editing it in place, so bindings see a property change, not item changes.
        /// </summary>
        public ObservableCollection<Entities.ActivityStatusEntity> ActivityStatusEntities
        {
            get { return _activityStatusEntity; }
            set
            {
                _activityStatusEntity = value;
                RaisePropertyChanged(() => ActivityStatusEntities);
            }
        }

        private ObservableCollection<Entities.ActivityStatusEntity> _activityStatusDataEntity { get; set; }

        /// <summary>
        /// Full list as last loaded from the database; the text and inactive filters always derive
        /// ActivityStatusEntities from this, never from the displayed subset.
        /// </summary>
        public ObservableCollection<Entities.ActivityStatusEntity> ActivityStatusDataEntities
        {
            get { return _activityStatusDataEntity; }
            set
            {
                _activityStatusDataEntity = value;
                RaisePropertyChanged(() => ActivityStatusDataEntities);
            }
        }

        private bool _isValidSave;

        public bool IsValidSave
        {
            get { return _isValidSave; }
            set
            {
                _isValidSave = value;
                RaisePropertyChanged("IsValidSave");
            }
        }

        private bool _isInactiveShow;

        /// <summary>
        /// When true, rows with IsInactive set are hidden from the displayed list; when false, all
        /// rows are shown. FilterCommand flips it.
        /// </summary>
        public bool IsInactiveShow
        {
            get { return _isInactiveShow; }
            set { _isInactiveShow = value; RaisePropertyChanged("IsInactiveShow"); }

        }
        private bool _isNameReadOnly;

        public bool IsNameReadOnly
        {
            get { return _isNameReadOnly; }
            set { _isNameReadOnly = value; RaisePropertyChanged("IsNameReadOnly"); }

        }
        private int _statusGroup;
        public int StatusGroup
        {
            get { return _statusGroup; }
            set { _statusGroup = value; RaisePropertyChanged(()=>StatusGroup); }

        }


        /// <summary>
        /// The bool parameter selects edit (true) or add (false).
        /// </summary>
        public RelayCommand<bool> OpenAddFormActivityStatusCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand FilterCommand { get; set; }
        public RelayCommand SearchCommand { get; set; }
        public RelayCommand SaveActivityStatusCommand { get; set; }
        public RelayCommand UpdateActivityStatusCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }
        public ActivityStatusViewModel()
        {
            activityStatusDB = new ActivityStatusDB();

            ActivityStatusEntities = new ObservableCollection<Entities.ActivityStatusEntity>();

            ActivityStatusDataEntities = new ObservableCollection<Entities.ActivityStatusEntity>();

            SelectedActivityStatusEntity = new Entities.ActivityStatusEntity();
            AddactivityStatusEntity = new ActivityStatusEntity();
            // Group given to new records until an edit loads another value.
            StatusGroup = 1;
            OpenAddFormActivityStatusCommand = new RelayCommand<bool>(OpenAddFormActivityStatus);
            DeleteCommand = new RelayCommand(DeleteActivityGroup);
            FilterCommand = new RelayCommand(FilterActivityGroup);
            SearchCommand = new RelayCommand(SearchActivityGroup);
            SaveActivityStatusCommand = new RelayCommand(SaveActivityGroup);
            UpdateActivityStatusCommand = new RelayCommand(UpdateActivityGroup);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);

            ShowInactiveToolTipText = "Show Inactive";
            IsInactiveShow = true;
            IsNameReadOnly = true;

           

            // Not awaited, so the constructor returns with empty collections, which are replaced
            // when the load finishes.
            GetActvityStatusList();
        }

        private void CloseAddForm()
        {

            try
            {
                // With no subscriber, nothing happens.
                if (eventCloseAddForm != null)
                {

                    eventCloseAddForm();



                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        async void UpdateActivityGroup()
        {
            try
            {
                // A fresh entity is built from the form fields rather than editing the selected
                // row, so the displayed row keeps its values until the reload replaces the list.
                AddactivityStatusEntity = new ActivityStatusEntity();
                AddactivityStatusEntity.StatusDescription = this.StatusDescription;
                AddactivityStatusEntity.StatusType = StatusType;
                AddactivityStatusEntity.IsInactive = IsInactive;
                AddactivityStatusEntity.UpdatedDate = DateTime.Now;
                AddactivityStatusEntity.UpdatedUser = HelperClasses.CommonProperties.PL_oCurrentUser.UserName;
                AddactivityStatusEntity.StatusGroup = StatusGroup;
                AddactivityStatusEntity.OldStatusType = OldStatusType;
                // If the update throws, the form stays open and the list is not reloaded; the
                // error goes to ErrorDialog.
                await activityStatusDB.UpdateActivityStatus(AddactivityStatusEntity);

                // GetActvityStatusList is async void, so the reload finishes after this method
                // returns and reports its own errors through its own handler.
                CloseAddForm();
                GetActvityStatusList();

            }
            catch (Exception ex)
            {

                ErrorDialog.ShowDialog(ex);
            }
        }

        async void SaveActivityGroup()
        {
            try
            {
                AddactivityStatusEntity = new ActivityStatusEntity();
                AddactivityStatusEntity.StatusType = StatusType;
                AddactivityStatusEntity.StatusDescription = StatusDescription;
                AddactivityStatusEntity.IsInactive = IsInactive;
                AddactivityStatusEntity.CreatedDate = DateTime.Now;
                AddactivityStatusEntity.CreatedUser = HelperClasses.CommonProperties.PL_oCurrentUser.UserName;
                // Records added here are always non-predefined, so the delete command will accept
                // them.
                AddactivityStatusEntity.IsPredefined = false;
                AddactivityStatusEntity.StatusGroup = StatusGroup;
                await activityStatusDB.InsertActivityStatus(AddactivityStatusEntity);
                CloseAddForm();
                GetActvityStatusList();

            }
            catch (Exception ex)
            {

                ErrorDialog.ShowDialog(ex);
            }
        }

        private void SearchActivityGroup()
        {
            try
            {
                SetSearchRowSelected();
            }
            catch (Exception ex)
            {

                ErrorDialog.ShowDialog(ex);
            }
        }

        private void FilterActivityGroup()
        {
            try
            {
                if (IsInactiveShow)
                {
                    IsInactiveShow = false;
                }
                else
                {
                    IsInactiveShow = true;
                }

                // The toggle rebuilds from a fresh database load, and SearchText is not reapplied,
                // so the displayed list reflects only the inactive rule.
                GetActvityStatusList();
            }
            catch (Exception ex)
            {

                ErrorDialog.ShowDialog(ex);
            }
        }

        async void DeleteActivityGroup()
        {
            try
            {
                // Requires a selected row with a non-null StatusType; otherwise the command does
                // nothing.
                if (SelectedActivityStatusEntity != null && SelectedActivityStatusEntity.StatusType != null)
                {
                    // Predefined rows are refused before the confirmation prompt is shown.
                    if (SelectedActivityStatusEntity.IsPredefined)
                    {
                        System.Windows.MessageBox.Show("This is predefined record you can't delete it.", Common.Shared.SystemVariables.ApplicationProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Asterisk);
                        return;
                    }
                    if (System.Windows.MessageBox.Show(Common.Shared.SystemVariables.Deleteconfirmation, Common.Shared.SystemVariables.ApplicationProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) == System.Windows.MessageBoxResult.No)
                    {
                        return;
                    }
                    // The selected entity itself is modified and passed to the delete, so its
                    // CreatedUser now holds the current user name.
                    SelectedActivityStatusEntity.CreatedUser = HelperClasses.CommonProperties.PL_oCurrentUser.UserName;
                    await activityStatusDB.DeleteActivityStatus(SelectedActivityStatusEntity);
                    GetActvityStatusList();

                }
            }
            catch (Exception ex)
            {

                ErrorDialog.ShowDialog(ex);
            }
        }

        private void OpenAddFormActivityStatus(bool isEditForm)
        {
            try
            {

                if (isEditForm)
                {

                    if (SelectedActivityStatusEntity != null && SelectedActivityStatusEntity.StatusType != null)
                    {
                        StatusType = SelectedActivityStatusEntity.StatusType;
                        StatusDescription = SelectedActivityStatusEntity.StatusDescription;
                        IsInactive = SelectedActivityStatusEntity.IsInactive;
                        StatusGroup = SelectedActivityStatusEntity.StatusGroup;
                        // Captures the type before editing so Update can send it as OldStatusType.
                        OldStatusType = SelectedActivityStatusEntity.StatusType;
                        IsNameReadOnly = SelectedActivityStatusEntity.IsPredefined ? false : true;

                        if (eventOpenAddForm != null)
                        {
                            eventOpenAddForm(isEditForm);

                        }
                    }

                }
                else
                {
                    // Add mode clears type, description and flag, and setting StatusType to empty
                    // also makes IsValidSave false. StatusGroup is not reset, so a new record
                    // takes the group last loaded by an edit, or 1 from the constructor.
                    this.StatusType = string.Empty;
                    this.StatusDescription = string.Empty;
                    this.IsInactive = false;
                    IsNameReadOnly = true;
                    if (eventOpenAddForm != null)
                    {
                        eventOpenAddForm(isEditForm);

                    }


                }
            }
            catch (Exception ex)
            {

                ErrorDialog.ShowDialog(ex);
            }
        }

        async void GetActvityStatusList()
        {
            try
            {
                // If the load throws, the previous collections stay in place and the error is
                // shown.
                IEnumerable<ActivityStatusEntity> activityStatus = await activityStatusDB.GetActivityStatusList() ;
                ActivityStatusDataEntities = new ObservableCollection<Entities.ActivityStatusEntity>(activityStatus);
                if (IsInactiveShow)
                {

                    // Same inactive rule as SetSearchRowSelected uses with an empty search, so a
                    // reload and a cleared search give the same rows.
                    ActivityStatusEntities = new ObservableCollection<Entities.ActivityStatusEntity>(ActivityStatusDataEntities.Where(A => A.IsInactive == false));
                }
                else
                {
                    ActivityStatusEntities = new ObservableCollection<Entities.ActivityStatusEntity>(ActivityStatusDataEntities);
                }
            }
            catch (Exception ex)
            {

                ErrorDialog.ShowDialog(ex);
            }
        }

        private void SetSearchRowSelected()
        {
            // Runs only when data is loaded; with a null or empty list both branches are skipped
            // and the displayed list is left as it is.
            if (ActivityStatusDataEntities != null && ActivityStatusDataEntities.Count > 0 && !string.IsNullOrEmpty(SearchText))
            {
                if (IsInactiveShow)
                {
                    // Search is a case-insensitive substring match on either the type or the
                    // description. A null StatusType on any row throws here.
                    // When called from the SearchText setter, that exception is not caught.
                    ActivityStatusEntities = new ObservableCollection<Entities.ActivityStatusEntity>(ActivityStatusDataEntities.Where(a => (a.StatusType.ToLower().Contains(SearchText.ToLower()) ||
                                                                                                           (a.StatusDescription ?? string.Empty).ToLower().Contains(SearchText.ToLower())) && a.IsInactive == false));
                }
                else
                {
                    // Example: SearchText "OP" lowercases to "op" and keeps a row typed "Open" and
                    // one described as "Stopped"; this branch also keeps inactive rows.
                    ActivityStatusEntities = new ObservableCollection<Entities.ActivityStatusEntity>(ActivityStatusDataEntities.Where(a => ((a.StatusType.ToLower().Contains(SearchText.ToLower()) ||
                                                                                                          (a.StatusDescription ?? string.Empty).ToLower().Contains(SearchText.ToLower())))));

                }
            }
            else if (ActivityStatusDataEntities != null && ActivityStatusDataEntities.Count > 0 && string.IsNullOrEmpty(SearchText))
            {
                if (IsInactiveShow)
                {
                    ActivityStatusEntities = new ObservableCollection<Entities.ActivityStatusEntity>(ActivityStatusDataEntities.Where(A => A.IsInactive == false));
                }
                else
                {
                    ActivityStatusEntities = new ObservableCollection<Entities.ActivityStatusEntity>(ActivityStatusDataEntities);
                }
            }
        }


    }


   




}
