/*
 * Backs a screen that lists CRM activity priorities and lets the user add, edit, delete, search
 * and show or hide inactive rows. GetActvityProrityList loads every row from CRMPriorityListsDB
 * into ActivityPriorityDataEntities and sets each row's group name. It then builds
 * ActivityPriorityEntities, the list shown, as a filtered copy of those rows. Search rebuilds the
 * shown list from the cached rows, while the inactive toggle and every write reload from the
 * database. The add and edit form opens and closes through eventOpenAddForm and eventCloseAddForm.
 * Its fields live in ProrityType, ProrityDescription, IsInactive and ProrityGroup, which Save or
 * Update copy into a new entity before closing the form and reloading.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.CRM;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;

namespace Palladium.ViewModels.CRM
{
    public class CRMPriorityListsViewModel : BaseViewModel
    {
        /// <summary>
        /// The handler gets true when the form fields were filled from the selected row, and false
        /// when they were cleared for a new row.
        /// </summary>
        public delegate void dlgtOpenAddForm(bool isEdit);
        public event dlgtOpenAddForm eventOpenAddForm;

        /// <summary>
        /// Raised after a successful insert or update and by CloseAddFormCommand; the view model
        /// keeps no open or closed state for the form itself.
        /// </summary>
        public delegate void dlgtCloseAddForm();
        public event dlgtCloseAddForm eventCloseAddForm;

        /// <summary>
        /// Single data-access object, created in the constructor and used for every load, insert,
        /// update and delete.
        /// </summary>
        CRMPriorityListsDB  cRMPriorityListsDB;

        #region  Fields

        private ActivityPriorityEntity _selectedActivityPriorityEntity{ get; set; }
        private ActivityPriorityEntity _addactivityProrityEntity { get; set; }

        private ObservableCollection<ActivityPriorityEntity> _activityPriorityEntities { get; set; }
        /// <summary>
        /// Full result of the last database load, inactive rows included; every rebuild of
        /// ActivityPriorityEntities filters a copy of this list.
        /// </summary>
        private ObservableCollection<ActivityPriorityEntity> _activityPriorityDataEntities { get; set; }

        private string _showInactiveToolTipText;
        private string _prorityType;
        private string _oldPriorityType;
        private string _prorityDescription;
        private string _searchText;

        private bool _isInActive;
        private bool _isValidSave;
        /// <summary>
        /// When true, inactive rows are left out of the shown list; it starts true and
        /// FilterCommand flips it.
        /// </summary>
        private bool _isInactiveShow;
        private bool _isNameReadOnly;
        private int  _porityGroup;
        #endregion
        #region Property
        /// <summary>
        /// Numeric group that GetActvityProrityList maps to a name, from 1 as DEFAULT up to 5 as
        /// CRITICAL; it starts at 1 and is copied into every inserted or updated entity.
        /// </summary>
        public int ProrityGroup
        {
            get
            {
                return _porityGroup;
            }
            set
            {
                _porityGroup = value;
                RaisePropertyChanged(() => ProrityGroup);
            }
        }
        public string ShowInactiveToolTipText
        {
            get
            {
                return _showInactiveToolTipText;
            }
            set
            {
                _showInactiveToolTipText = value;
                RaisePropertyChanged(() => ShowInactiveToolTipText);
            }
        }
        public string ProrityType
        {
            get
            {
                return _prorityType;
            }
            set
            {
                _prorityType = value;
                RaisePropertyChanged("ProrityType");
                // IsValidSave follows the name on each set: null, "" and "   " all give false,
                // while "High" gives true.
                if(!string.IsNullOrEmpty(ProrityType) && !string.IsNullOrWhiteSpace(ProrityType))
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
        /// Name the row had when the edit form opened; it is sent with the update next to
        /// ProrityType, which the user may have changed.
        /// </summary>
        public string OldPriorityType
        {
            get
            {
                return _oldPriorityType;
            }
            set
            {
                _oldPriorityType = value;
                RaisePropertyChanged("OldPriorityType");
            }
        }
        public string ProrityDescription
        {
            get
            {
                return _prorityDescription;
            }
            set
            {
                _prorityDescription = value;
                RaisePropertyChanged("ProrityDescription");
            }
        }
        public string SearchText
        {
            get
            {
                return _searchText;
            }
            // Every change refilters the shown list at once, before the change is announced. This
            // path has no try/catch, so an exception thrown while filtering leaves the setter,
            // unlike through SearchCommand, which catches it.
            set
            {
                _searchText = value;
                SetSearchRowSelected();
                RaisePropertyChanged("SearchText");
            }
        }

        public bool IsInactive
        {
            get
            {
                return _isInActive;
            }
            set
            {
                _isInActive = value;
                RaisePropertyChanged("IsInactive");
            }
        }

        public bool IsValidSave
        {
            get
            {
                return _isValidSave;
            }
            set
            {
                _isValidSave = value;
                RaisePropertyChanged("IsValidSave");
            }
        }

        public bool IsInactiveShow
        {
            get
            {
                return _isInactiveShow;
            }
            set
            {
                _isInactiveShow = value;
                RaisePropertyChanged("IsInactiveShow");
            }
        }

        /// <summary>
        /// Set by OpenAddFormActivityPrority: false when editing a predefined row, true for any
        /// other row and for a new one.
        /// </summary>
        public bool IsNameReadOnly
        {
            get
            {
                return _isNameReadOnly;
            }
            set
            {
                _isNameReadOnly = value;
                RaisePropertyChanged("IsNameReadOnly");
            }
        }

        /// <summary>
        /// Row currently selected in the list; it starts as an empty entity. Edit and delete act
        /// only when it and its PriorityType are non-null.
        /// </summary>
        public ActivityPriorityEntity SelectedActivityPriorityEntity
        {
            get
            {
                return _selectedActivityPriorityEntity;
            }
            set
            {
                _selectedActivityPriorityEntity = value;
                RaisePropertyChanged(() => SelectedActivityPriorityEntity);

            }
        }

        /// <summary>
        /// Entity built fresh by each Save or Update from the form fields and passed to the
        /// database; it is never the selected row object.
        /// </summary>
        public ActivityPriorityEntity AddactivityProrityEntity
        {
            get
            {
                return _addactivityProrityEntity;
            }
            set
            {
                _addactivityProrityEntity = value;
                RaisePropertyChanged(() => AddactivityProrityEntity);

            }
        }

        /// <summary>
        /// The shown list. Each filter or load replaces it with a new collection instead of editing
        /// it in place, so bindings learn of the change through the property notification.
        /// </summary>
        public ObservableCollection<ActivityPriorityEntity> ActivityPriorityEntities
        {
            get
            {
                return _activityPriorityEntities;
            }
            set
            {
                _activityPriorityEntities = value;
                RaisePropertyChanged(() => ActivityPriorityEntities);
            }
        }
        public ObservableCollection<ActivityPriorityEntity> ActivityPriorityDataEntities
        {
            get
            {
                return _activityPriorityDataEntities;
            }
            set
            {
                _activityPriorityDataEntities = value;
                RaisePropertyChanged(() => ActivityPriorityDataEntities);
            }
        }
        #endregion

        #region Command
        /// <summary>
        /// A parameter of true opens the form to edit the selected row, and false opens it for a
        /// new row.
        /// </summary>
        public RelayCommand<bool> OpenAddFormActivityPriorityCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand FilterCommand { get; set; }
        public RelayCommand SearchCommand { get; set; }
        public RelayCommand SaveActivityProrityListCommand { get; set; }
        public RelayCommand UpdateActivityProrityCommand { get; set; }
        public RelayCommand CloseAddFormCommand { get; set; }

        #endregion

        /// <summary>
        /// Order matters here: both collections exist and IsInactiveShow is true before
        /// GetActvityProrityList starts, so the first load hides inactive rows. The load is async
        /// void and not awaited, so the constructor returns before the data arrives.
        /// </summary>
        public CRMPriorityListsViewModel()
        {
            cRMPriorityListsDB = new CRMPriorityListsDB();
            ActivityPriorityEntities = new ObservableCollection<ActivityPriorityEntity>();
            ActivityPriorityDataEntities = new ObservableCollection<ActivityPriorityEntity>();

            SelectedActivityPriorityEntity = new ActivityPriorityEntity();
            ProrityGroup = 1;
            OpenAddFormActivityPriorityCommand = new RelayCommand<bool>(OpenAddFormActivityPrority);
            DeleteCommand = new RelayCommand(DeleteActivityPrority);
            FilterCommand = new RelayCommand(FilterActivityPrority);
            SearchCommand = new RelayCommand(SearchActivityPrority);
            SaveActivityProrityListCommand = new RelayCommand(SaveActivityProrityList);
            UpdateActivityProrityCommand = new RelayCommand(UpdateActivityProrityList);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            ShowInactiveToolTipText = "Show Inactive";
            IsInactiveShow = true;
            IsNameReadOnly = true;
            GetActvityProrityList();
        }

        /// <summary>
        /// Raises eventCloseAddForm if anything subscribes; Save and Update also call this once
        /// their database call succeeds.
        /// </summary>
        private void CloseAddForm()
        {
            try
            {
                if (eventCloseAddForm != null)
                {
                    eventCloseAddForm();
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Builds a new entity from the form fields, stamps UpdatedDate with local time and
        /// UpdatedUser with the current user name, and awaits the update. The form closes and the
        /// list reloads only after the update succeeds. If it fails, the error dialog shows and the
        /// form stays open with its fields intact.
        /// </summary>
        private async void UpdateActivityProrityList()
        {
            try
            {
                AddactivityProrityEntity = new ActivityPriorityEntity();
                AddactivityProrityEntity.PriorityDescription = ProrityDescription;
                AddactivityProrityEntity.PriorityType = ProrityType;
                AddactivityProrityEntity.IsInactive = IsInactive;
                AddactivityProrityEntity.UpdatedDate = DateTime.Now;
                AddactivityProrityEntity.UpdatedUser = CommonProperties.PL_oCurrentUser.UserName;
                AddactivityProrityEntity.PriorityGroup = ProrityGroup;
                AddactivityProrityEntity.OldPriorityType = OldPriorityType;
                await cRMPriorityListsDB.UpdateActivityPriority(AddactivityProrityEntity);
                CloseAddForm();
                GetActvityProrityList();
                
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }
        /// <summary>
        /// Same flow as the update, but for a new row: CreatedDate and CreatedUser are stamped,
        /// IsPredefined is forced to false, and no OldPriorityType is sent. Any exception from
        /// InsertActivityPriority lands in the catch and leaves the form open.
        /// </summary>
        private async void SaveActivityProrityList()
        {
            try
            {
                AddactivityProrityEntity = new ActivityPriorityEntity();
                AddactivityProrityEntity.PriorityType = ProrityType;
                AddactivityProrityEntity.PriorityDescription = ProrityDescription;
                AddactivityProrityEntity.IsInactive = IsInactive;
                AddactivityProrityEntity.CreatedDate = DateTime.Now;
                AddactivityProrityEntity.CreatedUser = CommonProperties.PL_oCurrentUser.UserName;
                AddactivityProrityEntity.IsPredefined = false;
                AddactivityProrityEntity.PriorityGroup = ProrityGroup;
                await cRMPriorityListsDB.InsertActivityPriority(AddactivityProrityEntity);
                CloseAddForm();
                GetActvityProrityList();

            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Reapplies the current SearchText and inactive filter to the cached rows, and shows any
        /// error in a dialog.
        /// </summary>
        private void SearchActivityPrority()
        {
            try
            {
                SetSearchRowSelected();
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Flips IsInactiveShow and reloads from the database instead of refiltering the cached
        /// rows. GetActvityProrityList does not apply SearchText, so after the toggle the shown
        /// list holds all active rows or all rows until the search runs again.
        /// </summary>
        private void FilterActivityPrority()
        {
            try
            {
                if (IsInactiveShow == true)
                {
                    IsInactiveShow = false;
                }
                else
                {
                    IsInactiveShow = true;
                }
                GetActvityProrityList();
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// Does nothing unless a selected row with a PriorityType exists. On Yes, it writes the
        /// current user name into CreatedUser of the selected row object itself, hands that object
        /// to DeleteActivityPriority, and then reloads.
        /// </summary>
        private async void DeleteActivityPrority()
        {
            try
            {
                if (SelectedActivityPriorityEntity != null && SelectedActivityPriorityEntity.PriorityType != null)
                {
                    if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                    {
                        return;
                    }
                    SelectedActivityPriorityEntity.CreatedUser = CommonProperties.PL_oCurrentUser.UserName;
                    await cRMPriorityListsDB.DeleteActivityPriority(SelectedActivityPriorityEntity);
                    GetActvityProrityList();
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        /// <summary>
        /// For an edit, copies the selected row into the form fields and keeps its name in
        /// OldPriorityType. With no usable selection, no event is raised and the fields stay as
        /// they were. For a new row, name and description are cleared and IsInactive is false, but
        /// ProrityGroup keeps its last value, such as the group of the row last edited.
        /// </summary>
        private void OpenAddFormActivityPrority(bool isEditForm)
        {
            try
            {
                if (isEditForm)
                {
                    if (SelectedActivityPriorityEntity != null && SelectedActivityPriorityEntity.PriorityType != null)
                    {
                        ProrityType = SelectedActivityPriorityEntity.PriorityType;
                        ProrityDescription = SelectedActivityPriorityEntity.PriorityDescription;
                        IsInactive = SelectedActivityPriorityEntity.IsInactive;
                        ProrityGroup = SelectedActivityPriorityEntity.PriorityGroup;
                        OldPriorityType = SelectedActivityPriorityEntity.PriorityType;
                        IsNameReadOnly = (SelectedActivityPriorityEntity.IsPredefined == true) ? false : true;
                        if (eventOpenAddForm != null)
                        {
                            eventOpenAddForm(isEditForm);
                        }
                    }
                }
                else
                {
                    // Clearing the name also sets IsValidSave to false until a name is typed.
                    ProrityType = string.Empty;
                    ProrityDescription = string.Empty;
                    IsInactive = false;
                    IsNameReadOnly = true;
                    if (eventOpenAddForm != null)
                    {
                        eventOpenAddForm(isEditForm);
                    }
                }

            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }

        #region Private Functions

        /// <summary>
        /// Fetches all rows, copies them into ActivityPriorityDataEntities and names each group;
        /// for example, PriorityGroup 3 becomes "MEDIUM", and values outside 1 to 5 leave
        /// PriorityGroupName as loaded. The shown list then holds either the active rows only or
        /// all rows, depending on IsInactiveShow. Because this is async void, callers carry on
        /// without waiting for the data.
        /// </summary>
        private async void GetActvityProrityList()
        {
            try
            {
                var activityPriorityEntities = await cRMPriorityListsDB.GetActivityProrityList();
                ActivityPriorityDataEntities = new ObservableCollection<ActivityPriorityEntity>(activityPriorityEntities);
                foreach (var item in ActivityPriorityDataEntities)
                {
                    switch (item.PriorityGroup)
                    {
                        case 1:
                            {
                                item.PriorityGroupName = "DEFAULT";
                                break;
                            }
                        case 2:
                            {
                                item.PriorityGroupName = "LOW";
                                break;
                             }
                        case 3:
                            {
                                item.PriorityGroupName = "MEDIUM";
                                break;
                            }
                        case 4:
                            {
                                item.PriorityGroupName = "HIGH";
                                break;
                            }
                        case 5:
                            {
                                item.PriorityGroupName = "CRITICAL";
                                break;
                            }
                    }
                }
                // Here true means inactive rows are hidden.
                if (IsInactiveShow == true)
                {
                    ActivityPriorityEntities = new ObservableCollection<ActivityPriorityEntity>(ActivityPriorityDataEntities.Where(A => A.IsInactive == false));
                }
                else
                {
                    ActivityPriorityEntities = new ObservableCollection<ActivityPriorityEntity>(ActivityPriorityDataEntities);
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception, false);
            }
        }
        /// <summary>
        /// Rebuilds the shown list from the cached rows. With search text, it keeps the rows whose
        /// name or description contains it; without, it keeps the plain active or full list. If the
        /// cache is null or empty, the shown list stays untouched.
        /// </summary>
        private void SetSearchRowSelected()
        {

            if (ActivityPriorityDataEntities != null && ActivityPriorityDataEntities.Count > 0 && !string.IsNullOrEmpty(SearchText))
            {
                // When inactive rows are hidden, the inactive check applies to the whole
                // name-or-description match.
                if (IsInactiveShow == true)
                {
                    // The match ignores case and checks the name or the description. For example
                    // "hi" matches "HIGH". A null name throws; a null description counts as empty.
                    ActivityPriorityEntities = new ObservableCollection<ActivityPriorityEntity>(
                    ActivityPriorityDataEntities.Where(a => (a.PriorityType.ToLower().Contains(SearchText.ToLower()) ||
                    (a.PriorityDescription ?? string.Empty).ToLower().Contains(SearchText.ToLower())) && a.IsInactive == false));
                }
                else
                {
                    // Same match as above without the inactive restriction, so matching inactive
                    // rows appear too.
                    ActivityPriorityEntities = new ObservableCollection<ActivityPriorityEntity>(
                    ActivityPriorityDataEntities.Where(a => a.PriorityType.ToLower().Contains(SearchText.ToLower()) ||
                    (a.PriorityDescription ?? string.Empty).ToLower().Contains(SearchText.ToLower())));
                }
            }
            else if (ActivityPriorityDataEntities != null && ActivityPriorityDataEntities.Count > 0 && string.IsNullOrEmpty(SearchText))
            {
                if (IsInactiveShow == true)
                {
                    ActivityPriorityEntities = new ObservableCollection<ActivityPriorityEntity>(ActivityPriorityDataEntities.Where(A => A.IsInactive == false));
                }
                else
                {
                    ActivityPriorityEntities = new ObservableCollection<ActivityPriorityEntity>(ActivityPriorityDataEntities);
                }
            }
        }

        #endregion
    }
}
