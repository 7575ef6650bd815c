/*
 * Backs a CRM screen that lists activity action statuses and lets the user add, edit, delete,
 * search them and toggle whether inactive ones are shown. GetActvityActionsStatusList loads every
 * record from ActivityActionsStatusDB into ActivityActionsStatusDataEntities, which serves as an
 * unfiltered cache. It then builds ActivityActionsStatusEntities, the list that is displayed, from
 * that cache. SetSearchRowSelected rebuilds the displayed list from the cache using SearchText and
 * IsInactiveShow. Opening the form copies values into the editable properties and raises
 * eventOpenAddForm. Save and update build a fresh entity from those properties, call the database,
 * raise eventCloseAddForm and reload the list.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.DataAccess.Repository.CRM;
using Palladium.Entities;
using System;
using System.Linq;
using System.Collections.ObjectModel;
using System.Windows;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.CRM
{
    /// <summary>
    /// Builds its commands and starts loading the list in the constructor, so an instance begins
    /// querying the database as soon as it is created.
    /// </summary>
    public class ActivityActionsStatusViewModel : BaseViewModel
    {

        #region Private Class

        /// <summary>
        /// Private Class Instances of Data base and enities
        /// </summary>
        ActivityActionsStatusDB activityActionsStatusDB;

        /// <summary>
        /// Set once to "Show Inactive" in the constructor; nothing in this class changes it
        /// afterwards.
        /// </summary>
        private string _showInactiveToolTipText;
        private string _statusType;
        /// <summary>
        /// Filled from the selected record's StatusType when the edit form opens, and sent with the
        /// update next to the possibly edited StatusType.
        /// </summary>
        private string _oldStatusType;
        private string _statusDescription;
        private string _searchText;
        private bool _isInActive;
        private bool _isValidSave;
        private bool _isInactiveShow;
        private bool _isNameReadOnly;
        /// <summary>
        /// Starts at 1 and is overwritten from the selected record when editing; opening the add
        /// form does not reset it, so a new record takes whatever group was last set.
        /// </summary>
        private int _statusGroup;

        /// <summary>
        /// Target of edit and delete; both act only when it is non-null and its StatusType is
        /// non-null.
        /// </summary>
        private ActivityActionsStatusEntity _selectedActivityActionsStatusEntity { get; set; }


        /// <summary>
        /// Replaced by a brand-new entity on every save or update; it is never edited in place.
        /// </summary>
        private ActivityActionsStatusEntity _addactivityActionsStatusEntity { get; set; }

        /// <summary>
        /// The displayed list; it is always replaced with a new collection rather than changed item
        /// by item.
        /// </summary>
        private ObservableCollection<ActivityActionsStatusEntity> _activityActionsStatusEntity { get; set; }

        /// <summary>
        /// Holds the result of the last database load; searching filters this copy without going
        /// back to the database.
        /// </summary>
        private ObservableCollection<ActivityActionsStatusEntity> _activityActionsStatusDataEntity { get; set; }

        #endregion

        #region Public Class

        /// <summary>
        /// Set activity actions status group
        /// </summary>
        public int StatusGroup
        {
            get { return _statusGroup; }
            set
            {
                _statusGroup = value;
                RaisePropertyChanged(() => StatusGroup);
            }
        }

        /// <summary>
        /// SHow inactive tool tip text
        /// </summary>
        public string ShowInactiveToolTipText
        {
            get { return _showInactiveToolTipText; }
            set
            {
                _showInactiveToolTipText = value;
                RaisePropertyChanged(() => ShowInactiveToolTipText);
            }
        }

        /// <summary>
        /// Status Type
        /// </summary>
        public string StatusType
        {
            get { return _statusType; }
            set
            {
                _statusType = value;
                this.RaisePropertyChanged("StatusType");
                // IsNullOrWhiteSpace already covers the empty case; for example "Open" makes
                // IsValidSave true, while "" or "   " makes it false, and this is recomputed on
                // every assignment.
                if (!string.IsNullOrEmpty(this.StatusType) && !string.IsNullOrWhiteSpace(this.StatusType))
                {
                    IsValidSave = true;
                }
                else
                {
                    IsValidSave = false;
                }
            }
        }

        /// <summary>
        /// Old Status Type for update the record
        /// </summary>
        public string OldStatusType
        {
            get { return _oldStatusType; }
            set
            {
                _oldStatusType = value;
                this.RaisePropertyChanged("OldStatusType");
            }
        }

        /// <summary>
        /// Status Description
        /// </summary>
        public string StatusDescription
        {
            get { return _statusDescription; }
            set
            {
                _statusDescription = value;
                this.RaisePropertyChanged("StatusDescription");
            }
        }

        /// <summary>
        /// to store search text
        /// </summary>
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                // The displayed list is refiltered on every assignment, before the change
                // notification for SearchText is raised.
                SetSearchRowSelected();
                this.RaisePropertyChanged("SearchText");
            }
        }

        /// <summary>
        /// Is Activity Actions Status Is Active Or not
        /// </summary>
        public bool IsInactive
        {
            get { return _isInActive; }
            set
            {
                _isInActive = value;
                this.RaisePropertyChanged("IsInactive");
            }
        }

        /// <summary>
        /// Is Save button is Valid or Not
        /// </summary>
        public bool IsValidSave
        {
            get { return _isValidSave; }
            set
            {
                _isValidSave = value;
                this.RaisePropertyChanged("IsValidSave");
            }
        }

        /// <summary>
        /// For Showing or Hiding Inactive Records
        /// </summary>
        public bool IsInactiveShow
        {
            get { return _isInactiveShow; }
            set
            {
                _isInactiveShow = value;
                this.RaisePropertyChanged("IsInactiveShow");
            }
        }

        /// <summary>
        /// True by default and when adding; when editing it becomes false for predefined records
        /// and true for all others.
        /// </summary>
        public bool IsNameReadOnly
        {
            get { return _isNameReadOnly; }
            set
            {
                _isNameReadOnly = value;
                this.RaisePropertyChanged("IsNameReadOnly");
            }
        }


        /// <summary>
        /// Selected Activity Actions Status
        /// </summary>
        public ActivityActionsStatusEntity SelectedActivityActionsStatusEntity
        {
            get { return _selectedActivityActionsStatusEntity; }
            set
            {
                _selectedActivityActionsStatusEntity = value;
                RaisePropertyChanged(() => SelectedActivityActionsStatusEntity);
            }
        }

        /// <summary>
        /// Add Activity Actions status Property
        /// </summary>
        public ActivityActionsStatusEntity AddactivityActionsStatusEntity
        {
            get { return _addactivityActionsStatusEntity; }
            set
            {
                _addactivityActionsStatusEntity = value;
                RaisePropertyChanged(() => AddactivityActionsStatusEntity);
            }
        }

        /// <summary>
        /// Activity Actions Status Entity
        /// </summary>
        public ObservableCollection<ActivityActionsStatusEntity> ActivityActionsStatusEntities
        {
            get { return _activityActionsStatusEntity; }
            set
            {
                _activityActionsStatusEntity = value;
                RaisePropertyChanged(() => ActivityActionsStatusEntities);
            }
        }

        /// <summary>
        /// Activity Actions Status Entity Datasource
        /// </summary>
        public ObservableCollection<ActivityActionsStatusEntity> ActivityActionsStatusDataEntities
        {
            get { return _activityActionsStatusDataEntity; }
            set
            {
                _activityActionsStatusDataEntity = value;
                RaisePropertyChanged(() => ActivityActionsStatusDataEntities);
            }
        }

        /// <summary>
        /// Open Activity Action status Form
        /// </summary>
        public RelayCommand<bool> OpenAddFormActivityActionsStatusCommand { get; set; }

        /// <summary>
        /// Delete Command 
        /// </summary>
        public RelayCommand DeleteCommand { get; set; }

        /// <summary>
        /// Filter Command 
        /// </summary>
        public RelayCommand FilterCommand { get; set; }

        /// <summary>
        /// Search Command
        /// </summary>
        public RelayCommand SearchCommand { get; set; }

        /// <summary>
        /// Save Command Activity Actions Status
        /// </summary>
        public RelayCommand SaveActivityActionsStatusCommand { get; set; }

        /// <summary>
        /// Update Command Activity action Status
        /// </summary>
        public RelayCommand UpdateActivityActionsStatusCommand { get; set; }

        /// <summary>
        /// Close Add Open Form
        /// </summary>
        public RelayCommand CloseAddFormCommand { get; set; }

        /// <summary>
        /// Signature of eventOpenAddForm; the flag is true when the form opens for editing and
        /// false when it opens for adding.
        /// </summary>
        public delegate void dlgtOpenAddForm(bool isEdit);

        public delegate void dlgtCloseAddForm();

        /// <summary>
        /// Raised only after the editable properties have been filled, so a listener sees the
        /// values for the chosen mode.
        /// </summary>
        public event dlgtOpenAddForm eventOpenAddForm;

        public event dlgtCloseAddForm eventCloseAddForm;

        #endregion

        #region Constructor

        /// <summary>
        /// The collections and IsInactiveShow are set before the load starts, so the first list
        /// hides inactive records; the load is async void and not awaited, so the constructor
        /// returns before any data arrives.
        /// </summary>
        public ActivityActionsStatusViewModel()
        {
            activityActionsStatusDB = new ActivityActionsStatusDB();
            ActivityActionsStatusEntities = new ObservableCollection<ActivityActionsStatusEntity>();
            ActivityActionsStatusDataEntities = new ObservableCollection<ActivityActionsStatusEntity>();
            SelectedActivityActionsStatusEntity = new ActivityActionsStatusEntity();
            AddactivityActionsStatusEntity = new ActivityActionsStatusEntity();
            StatusGroup = 1;
            OpenAddFormActivityActionsStatusCommand = new RelayCommand<bool>(OpenAddFormActivityActionsStatus);
            DeleteCommand = new RelayCommand(DeleteActivityActionsStatus);
            FilterCommand = new RelayCommand(FilterActivityActionsStatus);
            SearchCommand = new RelayCommand(SearchActivityActionsStatus);
            SaveActivityActionsStatusCommand = new RelayCommand(SaveActivityActionsStatus);
            UpdateActivityActionsStatusCommand = new RelayCommand(UpdateActivityActionsStatus);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            ShowInactiveToolTipText = "Show Inactive";
            IsInactiveShow = true;
            IsNameReadOnly = true;
            // Any database error during this first load is caught inside the method and shown in
            // ErrorDialog; it does not surface from the constructor.
            GetActvityActionsStatusList();
        }

        #endregion

        #region CommandMethod

        /// <summary>
        /// Close Add Form
        /// </summary>
        private void CloseAddForm()
        {
            try
            {
                // When nothing is subscribed, closing does nothing.
                if (eventCloseAddForm != null)
                {
                    eventCloseAddForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }


        /// <summary>
        /// to Update ActivityActionsStatus Entity
        /// </summary>
        private async void UpdateActivityActionsStatus()
        {
            try
            {
                // A new entity is built so that the object in the displayed list is left unchanged
                // until the reload replaces it.
                AddactivityActionsStatusEntity = new ActivityActionsStatusEntity();
                AddactivityActionsStatusEntity.StatusDescription = this.StatusDescription;
                AddactivityActionsStatusEntity.StatusType = this.StatusType;
                AddactivityActionsStatusEntity.IsInactive = this.IsInactive;
                // Only the Updated fields are filled here; the Created fields are left unset on
                // this entity.
                AddactivityActionsStatusEntity.UpdatedDate = DateTime.Now;
                AddactivityActionsStatusEntity.UpdatedUser = CommonProperties.PL_oCurrentUser.UserName;
                AddactivityActionsStatusEntity.StatusGroup = StatusGroup;
                // Passes the StatusType the record had when the form opened, because StatusType
                // itself may have been edited.
                AddactivityActionsStatusEntity.OldStatusType = OldStatusType;
                // If this call throws, the catch block shows the error, and the form stays open
                // and the list is not reloaded.
                await activityActionsStatusDB.UpdateActivityActionsStatus(AddactivityActionsStatusEntity);
                CloseAddForm();
                GetActvityActionsStatusList();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// to Save New Activity Actions Status
        /// </summary>
        private async void SaveActivityActionsStatus()
        {
            try
            {
                AddactivityActionsStatusEntity = new ActivityActionsStatusEntity();
                AddactivityActionsStatusEntity.StatusType = this.StatusType;
                AddactivityActionsStatusEntity.StatusDescription = this.StatusDescription;
                AddactivityActionsStatusEntity.IsInactive = this.IsInactive;
                AddactivityActionsStatusEntity.CreatedDate = DateTime.Now;
                AddactivityActionsStatusEntity.CreatedUser = CommonProperties.PL_oCurrentUser.UserName;
                // Records created here are always marked as not predefined.
                AddactivityActionsStatusEntity.IsPredefined = false;
                AddactivityActionsStatusEntity.StatusGroup = StatusGroup;
                // As with update, a failure here skips both closing the form and reloading the
                // list.
                await activityActionsStatusDB.InsertActivityActionsStatus(AddactivityActionsStatusEntity);
                CloseAddForm();
                GetActvityActionsStatusList();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// TO Search ACtivity Actions Status Record
        /// </summary>
        private void SearchActivityActionsStatus()
        {
            // The same refilter that assigning SearchText already performs, exposed as a command.
            try
            {
                SetSearchRowSelected();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }


        /// <summary>
        /// Filter in Activity Actions Status
        /// </summary>
        private void FilterActivityActionsStatus()
        {
            try
            {
                // Flips the flag; for example, true becomes false, and the reload below then shows
                // inactive records as well.
                if (IsInactiveShow)
                {
                    IsInactiveShow = false;
                }
                else
                {
                    IsInactiveShow = true;
                }
                // Reloads from the database rather than refiltering the cache, and the reload
                // ignores SearchText, so any active search text is not applied to the new list.
                GetActvityActionsStatusList();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Metod to Delete Activity Actions Status
        /// </summary>
        private async void DeleteActivityActionsStatus()
        {
            try
            {
                // A missing selection, or one without a StatusType, is silently ignored.
                if (SelectedActivityActionsStatusEntity != null && SelectedActivityActionsStatusEntity.StatusType != null)
                {
                    // Predefined records are rejected before the confirmation prompt appears.
                    if (SelectedActivityActionsStatusEntity.IsPredefined)
                    {
                        MessageBox.Show("This is predefined record you can't delete it.", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                        return;
                    }
                    // Only an explicit No cancels; any other result goes on to delete.
                    if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                    {
                        return;
                    }
                    // Writes the current user's name into CreatedUser of the selected entity,
                    // which is the object passed to the delete call.
                    SelectedActivityActionsStatusEntity.CreatedUser = CommonProperties.PL_oCurrentUser.UserName;
                    await activityActionsStatusDB.DeleteActivityActionsStatus(SelectedActivityActionsStatusEntity);
                    // Runs only after the awaited delete succeeds; a failure jumps to the error
                    // dialog and keeps the old list.
                    GetActvityActionsStatusList();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Open Add Form for Activity Actions Status
        /// </summary>
        /// <param name="Isedit">True if Edit Form open otherwise False</param>
        private void OpenAddFormActivityActionsStatus(bool Isedit)
        {
            try
            {
                if (Isedit)
                {
                    // Editing with no usable selection does nothing, and the form is not opened.
                    if (SelectedActivityActionsStatusEntity != null && SelectedActivityActionsStatusEntity.StatusType != null)
                    {
                        StatusType = SelectedActivityActionsStatusEntity.StatusType;
                        StatusDescription = SelectedActivityActionsStatusEntity.StatusDescription;
                        IsInactive = SelectedActivityActionsStatusEntity.IsInactive;
                        StatusGroup = SelectedActivityActionsStatusEntity.StatusGroup;
                        OldStatusType = SelectedActivityActionsStatusEntity.StatusType;
                        // Predefined records get false and all others true.
                        IsNameReadOnly = SelectedActivityActionsStatusEntity.IsPredefined ? false : true;
                        if (eventOpenAddForm != null)
                        {
                            eventOpenAddForm(Isedit);
                        }
                    }
                }
                else
                {
                    // Setting StatusType to empty also sets IsValidSave to false until a non-blank
                    // name is entered; StatusGroup and OldStatusType keep their previous values.
                    StatusType = string.Empty;
                    StatusDescription = string.Empty;
                    IsInactive = false;
                    IsNameReadOnly = true;
                    if (eventOpenAddForm != null)
                    {
                        eventOpenAddForm(Isedit);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion

        #region Common Method

        /// <summary>
        /// async void with its own try/catch, so callers cannot await it and errors appear only
        /// through ErrorDialog; a call that is still running can finish after a later one and
        /// overwrite its result.
        /// </summary>
        private async void GetActvityActionsStatusList()
        {
            try
            {
                var entities = await activityActionsStatusDB.GetActivityActionsStatusList();
                // The cache is replaced with the complete database result on every load.
                ActivityActionsStatusDataEntities = new ObservableCollection<ActivityActionsStatusEntity>(entities);
                if (IsInactiveShow)
                {
                    // When IsInactiveShow is true, records whose IsInactive is true are left out;
                    // when it is false, every record is shown.
                    ActivityActionsStatusEntities = new ObservableCollection<ActivityActionsStatusEntity>(ActivityActionsStatusDataEntities.Where(A => A.IsInactive == false));
                }
                else
                {
                    ActivityActionsStatusEntities = new ObservableCollection<ActivityActionsStatusEntity>(ActivityActionsStatusDataEntities);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Search Row Selected
        /// </summary>
        private void SetSearchRowSelected()
        {
            // Three cases: search text with a non-empty cache, no search text with a non-empty
            // cache, and a null or empty cache, in which case the displayed list is left as it
            // was.
            if (ActivityActionsStatusDataEntities != null && ActivityActionsStatusDataEntities.Count > 0 && !string.IsNullOrEmpty(SearchText))
            {
                if (IsInactiveShow)
                {
                    // Matching ignores case by lowering both sides; a null StatusDescription is
                    // treated as empty. For example, "op" matches StatusType "Open" or a
                    // description "Operation pending".
                    ActivityActionsStatusEntities = new ObservableCollection<ActivityActionsStatusEntity>(ActivityActionsStatusDataEntities.Where(a => (a.StatusType.ToLower().Contains(SearchText.ToLower()) || (a.StatusDescription ?? string.Empty).ToLower().Contains(SearchText.ToLower())) && (a.IsInactive == false)));
                }
                else
                {
                    // Same text match as above, without excluding inactive records.
                    ActivityActionsStatusEntities = new ObservableCollection<ActivityActionsStatusEntity>(ActivityActionsStatusDataEntities.Where(a => (a.StatusType.ToLower().Contains(SearchText.ToLower()) || (a.StatusDescription ?? string.Empty).ToLower().Contains(SearchText.ToLower()))));
                }
            }
            else if (ActivityActionsStatusDataEntities != null && ActivityActionsStatusDataEntities.Count > 0 && (string.IsNullOrEmpty(SearchText)))
            {
                // With no search text, only the inactive filter is reapplied, so clearing the box
                // restores the full view.
                if (IsInactiveShow)
                {
                    ActivityActionsStatusEntities = new ObservableCollection<ActivityActionsStatusEntity>(ActivityActionsStatusDataEntities.Where(a => a.IsInactive == false));
                }
                else
                {
                    ActivityActionsStatusEntities = new ObservableCollection<ActivityActionsStatusEntity>(ActivityActionsStatusDataEntities);
                }
            }
        }
        #endregion
    }
}
