/*
 * Maintains CRM activity groups: it loads the group list from ActivityGroupDB, filters it by the
 * inactive flag and by search text, and drives an add/edit form that the view opens and closes
 * through the events declared here. The form edits a group's name, description and flags, the
 * users allowed to see the group when group security is checked, the group's activities, and a
 * grid of user-defined fields. Saving writes the group row, rewrites its user access rows, saves
 * the user fields, closes the form and reloads the list. Opening the add-activity form for a group
 * that is not saved yet inserts the group at once and records this in IsInserted and OldGroupName.
 * Save then renames that row instead of inserting it, and ClearForm deletes it when the form is
 * cancelled. Many handlers are async void, so callers continue without waiting for their database
 * work.
 */
using System;
using System.Data;
using GalaSoft.MvvmLight.Command;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using Palladium.Entities;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.CRM;
using Palladium.CustomControls;
using Palladium.Entities.Workshop;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.CRM
{
    public class ActivityGroupViewModel : BaseViewModel
    {
        #region variables
        /// <summary>
        /// Created once in the constructor and used for every group, user, activity and user-field
        /// query in this class.
        /// </summary>
        private ActivityGroupDB activityGroupDB;
        /// <summary>
        /// Rebuilt on each call to UpdateSecurityEntries and passed as a whole to
        /// InsertToActivityGroupUsers.
        /// </summary>
        private ObservableCollection<ActivityGroupUserEntity> ActivityGroupUserEntities { get; set; }
        /// <summary>
        /// Set to true when OpenAddFormActivityClick writes the group row before the form is saved.
        /// SaveActivityGroup reads it to choose between renaming that row and inserting a new one,
        /// and ClearForm reads it to delete that row on cancel.
        /// </summary>
        public bool IsInserted;
        public bool IsDeleted;
        /// <summary>
        /// Backing list for the grid; it holds either a filtered copy of _activityGroupsDataEntity
        /// or the same instance.
        /// </summary>
        private ObservableCollection<ActivityGroupEntity> _activityGroupsEntity { get; set; }
        /// <summary>
        /// Backing list for every group returned by the last database load; filtering and search
        /// always start from this list.
        /// </summary>
        private ObservableCollection<ActivityGroupEntity> _activityGroupsDataEntity { get; set; }
        /// <summary>
        /// Backing list for the users granted access to the group; it is saved as activity group
        /// user rows when group security is checked.
        /// </summary>
        private ObservableCollection<string> _sortedUserList { get; set; }
        /// <summary>
        /// Backing list for the users not granted access; AddUser and RemoveUser move names between
        /// this list and _sortedUserList.
        /// </summary>
        private ObservableCollection<string> _userName { get; set; }
        private ActivityGroupEntity _selectedActivityGroupEntity { get; set; }
        private ActivityGroupEntity _addactivityGroupEntity { get; set; }
        private ActivityGroupUserEntity activityGroupUserEntity { get; set; }
        /// <summary>
        /// Backing list for the full user list from GetUserList; Add all and Remove all copy it to
        /// restore a complete list.
        /// </summary>
        private List<string> _userNameCopy { get; set; }
        private string _showInactiveToolTipText;
        /// <summary>
        /// Read by OpenAddFormActivityClick; when false, adding an activity first inserts or
        /// renames the group in the database.
        /// </summary>
        public bool IsEditGroup;
        /// <summary>
        /// True while the form is open for a new group; ClearForm uses it to decide whether an
        /// early-inserted row must be deleted.
        /// </summary>
        private bool _isNewForm { get; set; }
        private bool _isClosed { get; set; }
        private string _activityGroupName;
        private string _activityGroupDescription;
        private string _searchText;
        private string _selectedSortedUser;
        private string _selectedUser;
        private bool _isInActive;


        private bool _isValidSave;
        private bool _isInactiveShow;
        private bool _isNameReadOnly;
        private bool _enableActivityGroupSecurityChecked;
        private bool _isEnableActivityGroupSecurity;
        private bool _isSalesGroup;
        private bool _isAddActivitiesEnable;

        private ObservableCollection<ActivityEntity> _activityEntities;
        private ActivityEntity _selectedActivityEntity;
        private bool _isInactiveShowActivity;

        private ObservableCollection<ItemListEntity> _bkpItemListEntity;
        private ObservableCollection<FieldTypeMasterEntity> _fieldTypeList;
        private FieldTypeMasterEntity _selectedFieldType;
        private ObservableCollection<CRMItemTypeOptFieldsEntity> _cRMItemTypesOptFieldsEntities;
        private CRMItemTypeOptFieldsEntity _selectedCRMItemTypeOptField;
        private bool _isEnabledItemList;

        #endregion

        #region Members Declaration
        /// <summary>
        /// ActivityGroupsEntity
        /// </summary>
        public ObservableCollection<ActivityGroupEntity> ActivityGroupsEntity
        {
            get { return _activityGroupsEntity; }
            set
            {
                _activityGroupsEntity = value;
                RaisePropertyChanged(() => ActivityGroupsEntity);
            }
        }

        public ObservableCollection<ActivityGroupEntity> ActivityGroupsDataEntity 
        {
            get { return _activityGroupsDataEntity; } 
            set {
                _activityGroupsDataEntity = value;
                RaisePropertyChanged(() => ActivityGroupsDataEntity);
            }
        }

        public ObservableCollection<string> SortedUserList
        {
            get { return _sortedUserList; }
            set
            {
                _sortedUserList = value;
                RaisePropertyChanged(() => SortedUserList);
                OkButtonValidation();
            }
        }

        public ObservableCollection<string> UserList
        {
            get { return _userName; }
            set
            {
                _userName = value;
                RaisePropertyChanged(() => UserList);
            }
        }

        /// <summary>
        /// SelectedActivityGroupEntity
        /// </summary>
        public ActivityGroupEntity SelectedActivityGroupEntity
        {
            get { return _selectedActivityGroupEntity; }
            set
            {
                _selectedActivityGroupEntity = value;
                RaisePropertyChanged(() => SelectedActivityGroupEntity);
            }
        }

        public ActivityGroupEntity AddactivityGroupEntity
        {
            get { return _addactivityGroupEntity; }
            set
            {
                _addactivityGroupEntity = value;
                RaisePropertyChanged(() => AddactivityGroupEntity);
            }
        }

        public List<string> UserListCopy
        {
            get { return _userNameCopy; }
            set
            {
                _userNameCopy = value;
                RaisePropertyChanged(() => UserListCopy);
            }
        }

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
        /// ActivityGroupName
        /// </summary>
        public string ActivityGroupName
        {
            get { return _activityGroupName; }
            set
            {
                _activityGroupName = value;
                RaisePropertyChanged("ActivityGroupName");
                // IsNullOrWhiteSpace already covers null and empty, so a name such as "  " gives
                // IsValidSave false. OkButtonValidation also sets IsValidSave, and whichever of
                // the two runs last decides the value.
                if (!string.IsNullOrEmpty(ActivityGroupName) && !string.IsNullOrWhiteSpace(ActivityGroupName))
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
        /// ActivityGroupDescription
        /// </summary>
        public string ActivityGroupDescription
        {
            get { return _activityGroupDescription; }
            set
            {
                _activityGroupDescription = value;
                RaisePropertyChanged("ActivityGroupDescription");
            }
        }

        /// <summary>
        /// SearchText
        /// </summary>
        public string SearchText
        {
            get { return _searchText; }
            set
            {
                _searchText = value;
                // The grid is filtered before the change is raised, so every keystroke re-filters
                // ActivityGroupsDataEntity in memory without a database call.
                SetSearchRowSelected(); //Method to filter lookup based on the text entered in search text box
                RaisePropertyChanged("SearchText");
            }
        }

        /// <summary>
        /// SelectedSortedUser
        /// </summary>
        public string SelectedSortedUser
        {
            // The setter revalidates because the Remove button's selection and the granted list
            // together decide whether Save is allowed.
            get { return _selectedSortedUser; }
            set
            {
                _selectedSortedUser = value;
                RaisePropertyChanged(() => SelectedSortedUser);
                OkButtonValidation();
            }
        }

        /// <summary>
        /// SelectedUser
        /// </summary>
        public string SelectedUser
        {
            get { return _selectedUser; }
            set
            {
                _selectedUser = value;
                RaisePropertyChanged(() => SelectedUser);
                OkButtonValidation();
            }
        }

        public bool IsInactive
        {
            get { return _isInActive; }
            set { _isInActive = value; RaisePropertyChanged("IsInactive"); }
        }

        public bool IsSalesGroup
        {
            get { return _isSalesGroup; }
            set { _isSalesGroup = value; RaisePropertyChanged("IsSalesGroup"); }
        }

        //Button Valitation
        public bool IsValidSave
        {
            get { return _isValidSave; }
            set { _isValidSave = value; RaisePropertyChanged("IsValidSave"); }
        }

        public bool IsInactiveShow
        {
            get { return _isInactiveShow; }
            set { _isInactiveShow = value; RaisePropertyChanged("IsInactiveShow"); }
        }

        public bool IsNameReadOnly
        {
            get { return _isNameReadOnly; }
            set { _isNameReadOnly = value; RaisePropertyChanged("IsNameReadOnly"); }
        }

        public bool IsAddActivitiesEnable
        {
            get { return _isAddActivitiesEnable; }
            set { _isAddActivitiesEnable = value; RaisePropertyChanged("IsAddActivitiesEnable"); }
        }

        /// <summary>
        /// Bound state that follows EnableActivityGroupSecurityChecked; its setter alone runs no
        /// validation.
        /// </summary>
        public bool IsEnableActivityGroupSecurity
        {
            get { return _isEnableActivityGroupSecurity; }
            set
            {
                _isEnableActivityGroupSecurity = value;
                RaisePropertyChanged(() => IsEnableActivityGroupSecurity);
            }
        }

        public bool EnableActivityGroupSecurityChecked
        {
            get { return _enableActivityGroupSecurityChecked; }
            set
            {
                _enableActivityGroupSecurityChecked = value;
                // Copies the checkbox value into IsEnableActivityGroupSecurity. It then
                // revalidates, because checking security while no user is granted access must
                // disable Save.
                if (_enableActivityGroupSecurityChecked)
                {
                    IsEnableActivityGroupSecurity = true;
                }
                else
                {
                    IsEnableActivityGroupSecurity = false;
                }
                RaisePropertyChanged(() => EnableActivityGroupSecurityChecked);
                OkButtonValidation();
            }
        }

        //Activity
        /// <summary>
        /// ActivityEntity
        /// </summary>
        public ObservableCollection<ActivityEntity> ActivityEntities
        {
            get { return _activityEntities; }
            set
            {
                _activityEntities = value;
                RaisePropertyChanged(() => ActivityEntities);
            }
        }

        /// <summary>
        /// SelectedActivityEntity
        /// </summary>
        public ActivityEntity SelectedActivityEntity
        {
            get { return _selectedActivityEntity; }
            set
            {
                _selectedActivityEntity = value;
                RaisePropertyChanged(() => SelectedActivityEntity);
            }
        }
        
        /// <summary>
        /// When true, LoadSQLData and OpenAddFormActivityGroup keep only activities whose
        /// IsInactive is false.
        /// </summary>
        public bool IsInactiveShowActivity
        {
            get { return _isInactiveShowActivity; }
            set { _isInactiveShowActivity = value; RaisePropertyChanged("IsInactiveShowActivity"); }
        }

        public bool IsNewForm
        {
            get { return _isNewForm; }
            set { _isNewForm = value; RaisePropertyChanged("IsNewForm"); }
        }

        public bool IsClosed
        {
            get { return _isClosed; }
            set { _isClosed = value; RaisePropertyChanged("IsClosed"); }
        }

        /// <summary>
        /// Set to an empty collection in the constructor and not read elsewhere in this class.
        /// </summary>
        public ObservableCollection<ItemListEntity> BkpItemListEntity
        {
            get { return _bkpItemListEntity; }
            set
            {
                _bkpItemListEntity = value;
                RaisePropertyChanged(() => BkpItemListEntity);
            }
        }

        public ObservableCollection<FieldTypeMasterEntity> FieldTypeList
        {
            get { return _fieldTypeList; }
            set
            {
                _fieldTypeList = value;
                RaisePropertyChanged(() => FieldTypeList);
            }
        }

        public ObservableCollection<CRMItemTypeOptFieldsEntity> CRMItemTypesOptFieldsEntities
        {
            get { return _cRMItemTypesOptFieldsEntities; }
            set
            {
                _cRMItemTypesOptFieldsEntities = value;
                RaisePropertyChanged(() => CRMItemTypesOptFieldsEntities);
            }
        }

        public FieldTypeMasterEntity SelectedFieldType
        {
            get { return _selectedFieldType; }
            set
            {
                _selectedFieldType = value;
                RaisePropertyChanged(() => SelectedFieldType);
            }
        }
        public CRMItemTypeOptFieldsEntity SelectedCRMItemTypeOptField
        {
            get { return _selectedCRMItemTypeOptField; }
            set
            {
                _selectedCRMItemTypeOptField = value;
                RaisePropertyChanged(() => SelectedCRMItemTypeOptField);
            }
        }

        public bool IsEnabledItemList
        {
            get { return _isEnabledItemList; }
            set
            {
                _isEnabledItemList = value;
                RaisePropertyChanged(() => IsEnabledItemList);
            }
        }

        /// <summary>
        /// The bool parameter of OpenAddFormActivityGroupCommand is isEditForm. For AddCommand and
        /// RemoveCommand it means "all users" instead of the selected one.
        /// </summary>
        public RelayCommand<bool> OpenAddFormActivityGroupCommand { get; set; }
        public RelayCommand<bool> AddCommand { get; set; }
        public RelayCommand<bool> RemoveCommand { get; set; }
        public RelayCommand DeleteCommand { get; set; }
        public RelayCommand FilterCommand { get; set; }
        public RelayCommand SearchCommand { get; set; }
        public RelayCommand SaveActivityGroupCommand { get; set; }
        public RelayCommand UpdateActivityGroupCommand { get; set; }
        public RelayCommand<bool> CloseAddFormCommand { get; set; }
        public RelayCommand OpenActivityFormCommand { get; set; }
        public RelayCommand<bool> OpenAddFormActivityCommand { get; set; }
        public RelayCommand DeleteActivtyCommand { get; set; }
        public RelayCommand FilterActivityCommand { get; set; }
        public RelayCommand AddItemsToComboBoxListCommand { get; set; }
        public RelayCommand InsertNewBalnkRowCommand { get; set; }
        public RelayCommand DeleteUserCommand { get; set; }

        /// <summary>
        /// The view subscribes to these events to show and close its windows. A handler that is
        /// null means no window is shown, and CloseAddForm then does nothing at all.
        /// </summary>
        public delegate void dlgtOpenAddForm(bool isEdit);

        public event dlgtOpenAddForm eventOpenAddForm;

        public delegate void dlgtCloseAddForm();

        public event dlgtCloseAddForm eventCloseAddForm;

        public delegate void dlgtOpenAddActivityForm();

        public event dlgtOpenAddActivityForm eventOpenAddActivityForm;

        /// <summary>
        /// Receives a prepared ActivityViewModel and whether it is an edit, so the view can open
        /// the activity form on that instance.
        /// </summary>
        public delegate void dlgtOpenAddFormAct(ActivityViewModel activityViewModel, bool isEdit);

        public event dlgtOpenAddFormAct eventOpenAddFormAct;

        /// <summary>
        /// Receives the current CRLF-separated item list text of the selected user field so the
        /// view can open a picker prefilled with it.
        /// </summary>
        public delegate void dlgtOpenAddItemListPicker(string itemList);

        public event dlgtOpenAddItemListPicker EventOpenAddItemListPicker;

        /// <summary>
        /// Name under which the group row was written early. A later save or add-activity click
        /// that finds a different ActivityGroupName renames the row from this value.
        /// </summary>
        public string OldGroupName = "";


        #endregion
        #region Constructor
        /// <summary>
        /// Builds empty collections and placeholder selections first, so bindings never see null
        /// lists. It then wires the commands and starts the group list and field type loads.
        /// </summary>
        public ActivityGroupViewModel()
        {
            //initializing command
            activityGroupDB = new ActivityGroupDB();
            ActivityGroupsDataEntity = new ObservableCollection<ActivityGroupEntity>();
            ActivityGroupsEntity = new ObservableCollection<ActivityGroupEntity>();
            SelectedActivityGroupEntity = new ActivityGroupEntity();
            AddactivityGroupEntity = new ActivityGroupEntity();
            SortedUserList = new ObservableCollection<string>();
            SelectedActivityEntity = new ActivityEntity();
            ActivityEntities = new ObservableCollection<ActivityEntity>();
            BkpItemListEntity = new ObservableCollection<ItemListEntity>();
            FieldTypeList = new ObservableCollection<FieldTypeMasterEntity>();
            SelectedFieldType = new FieldTypeMasterEntity();
            CRMItemTypesOptFieldsEntities = new ObservableCollection<CRMItemTypeOptFieldsEntity>();
            SelectedCRMItemTypeOptField = new CRMItemTypeOptFieldsEntity();
            OpenAddFormActivityGroupCommand = new RelayCommand<bool>(OpenAddFormActivityGroup);
            DeleteCommand = new RelayCommand(DeleteActivityGroup);
            FilterCommand = new RelayCommand(FilterActivityGroup);
            SearchCommand = new RelayCommand(SearchActivityGroup);
            SaveActivityGroupCommand = new RelayCommand(SaveActivityGroup);
            UpdateActivityGroupCommand = new RelayCommand(UpdateActivityGroup);
            CloseAddFormCommand = new RelayCommand<bool>(CloseAddForm);
            AddCommand = new RelayCommand<bool>(AddUser);
            RemoveCommand = new RelayCommand<bool>(RemoveUser);
            OpenActivityFormCommand = new RelayCommand(OpenActivityForm);
            OpenAddFormActivityCommand = new RelayCommand<bool>(OpenAddFormActivityClick);
            DeleteActivtyCommand = new RelayCommand(DeleteActivtyClick);
            FilterActivityCommand = new RelayCommand(FilterActivityClick);
            AddItemsToComboBoxListCommand = new RelayCommand(AddItemsToComboBoxListClick);
            InsertNewBalnkRowCommand = new RelayCommand(InsertNewBalnkRowClick);
            DeleteUserCommand = new RelayCommand(DeleteUserClick);
            ShowInactiveToolTipText = "Show Inactive";
            // IsInactiveShow true means inactive groups are hidden, because GetActvityGroupList
            // then keeps only rows with IsInactive false; the tooltip text offers to show them.
            IsInactiveShow = true;
            IsNameReadOnly = false;
            IsInactiveShowActivity = true;
            // Both loads are async void, so the constructor returns before the grid and the field
            // type list are filled; the property setters notify the view when the data arrives.
            GetActvityGroupList();
            FillFieldTypeList();

        }
        #endregion

        /// <summary>
        /// Cleans up after the form closes. A new group that was written early by the add-activity
        /// path and then cancelled (isOk false) is deleted again. For example, typing "Leads",
        /// adding an activity (which inserts "Leads") and then cancelling removes the "Leads" row.
        /// </summary>
        public async void ClearForm(bool isOk = false)
        {
            if (IsNewForm && !isOk && IsInserted)
            {
                // The lookup reads the group list straight from the database, so it sees the
                // group that was inserted early.
                IEnumerable<ActivityGroupEntity> ieActivityGroups = await activityGroupDB.GetActivityGroupList();
                // The row is matched by both name and description, so changing the description
                // after the early insert leaves no match, SelectedActivityGroupEntity becomes null
                // and nothing is deleted.
                SelectedActivityGroupEntity = ieActivityGroups.Where(w => w.ActivityGroupName == ActivityGroupName && w.ActivityGroupDescription == ActivityGroupDescription).FirstOrDefault();
                if (SelectedActivityGroupEntity != null && !string.IsNullOrWhiteSpace(SelectedActivityGroupEntity.ActivityGroupName))
                {
                    await activityGroupDB.DeleteActivityGroup(SelectedActivityGroupEntity);
                }
                GetActvityGroupList();
            }
            // Reset on every close, OK or cancel, so a later form does not repeat the cleanup.
            IsNewForm = false;
        }

        /// <summary>
        /// Toggles whether inactive activities are hidden and reloads the activity grid of the
        /// group open in the form.
        /// </summary>
        private void FilterActivityClick()
        {
            try
            {
                if (IsInactiveShowActivity)
                {
                    IsInactiveShowActivity = false;
                }
                else
                {
                    IsInactiveShowActivity = true;
                }
                LoadSQLData();
            }
            catch (Exception exp)
            {
                ErrorDialog.ShowDialog(exp);
            }
        }

        /// <summary>
        /// Asks for confirmation, then deletes the selected activity and reloads the group's
        /// activities.
        /// </summary>
        private async void DeleteActivtyClick()
        {
            try
            {
                if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                {
                    return;
                }

                // The current user name is put into CreatedUser before the entity is passed to
                // DeleteActivity; no other audit field is set here.
                SelectedActivityEntity.CreatedUser = CommonProperties.PL_oCurrentUser.UserName;
                ActivityDB activityDB = new ActivityDB();
                await activityDB.DeleteActivity(SelectedActivityEntity);
                LoadSQLData();
            }
            catch (Exception exp)
            {
                ErrorDialog.ShowDialog(exp);
            }
        }

        /// <summary>
        /// Prepares an ActivityViewModel and raises eventOpenAddFormAct. In edit mode it copies the
        /// selected activity and raises the event only when that activity has a name. In add mode
        /// it may first write the group to the database so the new activity has a group row to
        /// refer to. The activity grid is reloaded after the event handler returns.
        /// </summary>
        private async void OpenAddFormActivityClick(bool isEditForm)
        {
            try
            {
                ActivityViewModel activityViewModel = new ActivityViewModel();
                if (isEditForm)
                {
                    if (SelectedActivityEntity != null && SelectedActivityEntity.ActivityName != null)
                    {
                        activityViewModel.ActivityName = SelectedActivityEntity.ActivityName;

                        activityViewModel.ActivityGroupName = SelectedActivityEntity.ActivityGroupName;
                        activityViewModel.ActivityDescription = SelectedActivityEntity.ActivityDescription;
                        activityViewModel.IsInactive = SelectedActivityEntity.IsInactive;
                        // The pipeline percentage is shown only for sales groups; for other groups
                        // it is forced to 0 and the field is disabled.
                        if(IsSalesGroup)
                        {
                            activityViewModel.SalesPipelinePercentage = SelectedActivityEntity.SalesPipelinePercentage;
                            activityViewModel.IsSalesGroupEnabled = true;
                        }
                        else
                        {
                            activityViewModel.SalesPipelinePercentage = 0;
                            activityViewModel.IsSalesGroupEnabled = false;
                        }
                        // The group is matched by name in the child model's own group list, so it
                        // is null if that list does not contain the group.
                        activityViewModel.SelectedActivityGroupEntity = activityViewModel.ActivityGroupEntities.Where(x => x.ActivityGroupName == activityViewModel.ActivityGroupName).FirstOrDefault();
                        activityViewModel.IsNameReadOnly = true;
                        ActivityDB activityDB = new ActivityDB();                        
                        // A positive usage count for this activity name within the group disables
                        // the Inactive checkbox, so an activity in use cannot be set inactive from
                        // this form.
                        if (Convert.ToInt32(await activityDB.CheckIsActivityinUse(activityViewModel.ActivityName, activityViewModel.ActivityGroupName)) > 0)
                        {
                            activityViewModel.IsInactiveEnable = false;
                        }
                        else
                        {
                            activityViewModel.IsInactiveEnable = true;
                        }

                        if (eventOpenAddFormAct != null)
                        {
                            eventOpenAddFormAct(activityViewModel, isEditForm);
                        }
                    }
                }
                else
                {
                    // A group typed into this form may not yet exist in the database, so it is
                    // added to the child's combo list locally. This lets
                    // SelectedActivityGroupEntity below find it by name.
                    if (activityViewModel.ActivityGroupEntities.Where(w => w.ActivityGroupName == ActivityGroupName).FirstOrDefault() == null)
                    {
                        ActivityGroupEntity newActivityGroupEntity = new ActivityGroupEntity();
                        newActivityGroupEntity.ActivityGroupName = ActivityGroupName;
                        activityViewModel.ActivityGroupEntities.Add(newActivityGroupEntity);
                    }
                    activityViewModel.ActivityName = string.Empty;
                    activityViewModel.ActivityGroupName = ActivityGroupName;
                    activityViewModel.ActivityDescription = string.Empty;
                    activityViewModel.SelectedActivityGroupEntity = activityViewModel.ActivityGroupEntities.Where(x => x.ActivityGroupName == activityViewModel.ActivityGroupName).FirstOrDefault();
                    activityViewModel.SalesPipelinePercentage = 0;

                    // For a new group the user fields are validated first, so an incomplete list
                    // field stops the flow before anything is written.
                    if (!IsEditGroup)
                    {
                        bool isActivityCategory = await ValidationCheck();
                        if (!isActivityCategory)
                        {
                            return;
                        }
                        // The group was already written by an earlier click, so the existing row
                        // is renamed from OldGroupName instead of inserting again. For example,
                        // inserting "A", then renaming it to "B" and clicking again updates "A" to
                        // "B".
                        if (IsInserted && !string.IsNullOrWhiteSpace(OldGroupName))
                        {
                            ActivityGroupEntity updateActivityEntity = new ActivityGroupEntity();
                            updateActivityEntity.ActivityGroupName = ActivityGroupName;
                            updateActivityEntity.ActivityGroupDescription = ActivityGroupDescription;
                            updateActivityEntity.OldGroupName = OldGroupName;
                            await activityGroupDB.UpdateActivityGroupName(updateActivityEntity);
                        }
                        else
                        {
                            AddactivityGroupEntity = new ActivityGroupEntity();
                            AddactivityGroupEntity.ActivityGroupDescription = ActivityGroupDescription;
                            AddactivityGroupEntity.ActivityGroupName = ActivityGroupName;
                            AddactivityGroupEntity.IsInactive = IsInactive;
                            AddactivityGroupEntity.IsSalesGroup = IsSalesGroup;
                            AddactivityGroupEntity.CreatedDate = DateTime.Now;
                            AddactivityGroupEntity.CreatedUser = CommonProperties.PL_oCurrentUser.UserName;
                            await activityGroupDB.InsertActivityGroup(AddactivityGroupEntity);
                        }
                        // Records the name now stored in the database; the next rename, here or in
                        // SaveActivityGroup, starts from this name.
                        OldGroupName = ActivityGroupName;
                        IsInserted = true;
                    }
                    if(IsSalesGroup)
                    {
                        activityViewModel.IsSalesGroupEnabled = true;
                    }
                    else
                    {
                        activityViewModel.IsSalesGroupEnabled = false;
                    }
                    activityViewModel.IsInactive = false;
                    activityViewModel.IsNameReadOnly = false;
                    activityViewModel.IsInactiveEnable = true;
                    if (eventOpenAddFormAct != null)
                    {
                        eventOpenAddFormAct(activityViewModel, isEditForm);
                    }
                }
                // Reloads using the current ActivityGroupName; LoadSQLData skips the load when
                // that name is blank.
                LoadSQLData();
            }
            catch (Exception exp)
            {
                ErrorDialog.ShowDialog(exp);
            }
        }

        /// <summary>
        /// Refreshes the activity grid from the database for the name typed in the form. With
        /// IsInactiveShowActivity true the rows are filtered again in memory, so only active
        /// activities are shown.
        /// </summary>
        private async void LoadSQLData()
        {
            try
            {
                if (ActivityGroupName != null && !string.IsNullOrWhiteSpace(ActivityGroupName))
                {
                    IEnumerable<ActivityEntity> activityEntity = await activityGroupDB.GetActivityListByGroupName(ActivityGroupName);
                    ActivityEntities = new ObservableCollection<ActivityEntity>(activityEntity);
                    if (IsInactiveShowActivity)
                    {
                        ActivityEntities = new ObservableCollection<ActivityEntity>(ActivityEntities.Where(A => A.IsInactive == false));
                    }
                }
            }
            catch (Exception exp)
            {
                ErrorDialog.ShowDialog(exp);
            }
        }

        /// <summary>
        /// Only raises the event; the view decides what the activity form shows.
        /// </summary>
        private void OpenActivityForm()
        {
            if (eventOpenAddActivityForm != null)
            {
                eventOpenAddActivityForm();
            }

        }

        /// <summary>
        /// With isRemoveAll the available list is reset to the full UserListCopy and the granted
        /// list is emptied. Otherwise only the selected granted user moves back. Validation then
        /// runs, because an empty granted list with security on blocks Save.
        /// </summary>
        private void RemoveUser(bool isRemoveAll)
        {
            if(isRemoveAll && SortedUserList != null)
            {
                // The full copy is used instead of appending the granted names, so no name is
                // listed twice. For example, with users X, Y, Z and only X granted, the available
                // list becomes X, Y, Z.
                UserList = new ObservableCollection<string>(UserListCopy);
                SortedUserList.Clear();
            }
            else if(SelectedSortedUser != null && !string.IsNullOrEmpty(SelectedSortedUser))
            {
                UserList.Add(SelectedSortedUser);
                SortedUserList.Remove(SelectedSortedUser);
            }
            
            OkButtonValidation();
        }

        /// <summary>
        /// With isAddAll every user in UserListCopy becomes granted and the available list is
        /// emptied; otherwise only the selected available user moves across.
        /// </summary>
        private void AddUser(bool isAddAll)
        {
            if (isAddAll && UserList != null)
            {
                // Assigning a new collection runs the SortedUserList setter and therefore
                // OkButtonValidation. The single-user path below changes the collection in place
                // and does not call the setter.
                SortedUserList = new ObservableCollection<string>(UserListCopy);
                UserList.Clear();
            }
            else if (SelectedUser != null && !string.IsNullOrEmpty(SelectedUser))
            {
                SortedUserList.Add(SelectedUser);
                UserList.Remove(SelectedUser);
            }

        }

        /// <summary>
        /// Returns a Task so OpenAddFormActivityGroup can await it and rely on UserListCopy before
        /// building the user lists.
        /// </summary>
        public async Task GetUserList()
        {
            IEnumerable<string> Userlist = await activityGroupDB.GetUserList();
            UserListCopy = new List<string>(Userlist);
        }
        /// <summary>
        /// Event OnOpenAddFormActivityGroup
        /// </summary>
        /// <param name="isEditForm"></param>

        private async void OpenAddFormActivityGroup(bool isEditForm)
        {
            try
            {
                // The full user list must be loaded first, because both branches below copy
                // UserListCopy into UserList.
                await GetUserList();
                UserList = new ObservableCollection<string>(UserListCopy);
                IEnumerable<string> userlist;
                if (isEditForm)
                {
                    // Loads the selected group into the form and locks its name. It fills the user
                    // lists, the activities and the user-field grid from the database, then raises
                    // eventOpenAddForm. Nothing is opened if no group with a name is selected.
                    IsNewForm = false;
                    if (SelectedActivityGroupEntity != null && SelectedActivityGroupEntity.ActivityGroupName != null)
                    {
                        IsAddActivitiesEnable = true;
                        ActivityGroupName = SelectedActivityGroupEntity.ActivityGroupName;
                        ActivityGroupDescription = SelectedActivityGroupEntity.ActivityGroupDescription;
                        IsInactive = SelectedActivityGroupEntity.IsInactive;
                        IsSalesGroup = SelectedActivityGroupEntity.IsSalesGroup;
                        IsNameReadOnly = true;
                        // GetFillter user and check if is checked or not
                        userlist = await activityGroupDB.GetUserName(SelectedActivityGroupEntity.ActivityGroupName);
                        SortedUserList = new ObservableCollection<string>(userlist);
                        // A group with at least one access row is treated as secured. The
                        // available list then comes from GetUserNoAccessList, otherwise every user
                        // is available and security is unchecked.
                        if (SortedUserList.Count() > 0)
                        {
                            EnableActivityGroupSecurityChecked = true;
                            userlist = await activityGroupDB.GetUserNoAccessList(SelectedActivityGroupEntity.ActivityGroupName);
                            UserList = new ObservableCollection<string>(userlist);
                        }
                        else
                        {
                            EnableActivityGroupSecurityChecked = false;
                            UserList = new ObservableCollection<string>(UserListCopy);
                        }

                        IEnumerable<ActivityEntity> ieActivityEntities = await activityGroupDB.GetActivityListByGroupName(SelectedActivityGroupEntity.ActivityGroupName);
                        ActivityEntities = new ObservableCollection<ActivityEntity>(ieActivityEntities);
                        if (IsInactiveShowActivity)
                        {
                            ActivityEntities = new ObservableCollection<ActivityEntity>(ActivityEntities.Where(A => A.IsInactive == false));
                        }

                        IEnumerable<CRMItemTypeOptFieldsEntity> iECRMItemTypeOptFieldsEntities = await activityGroupDB.GetCRMActivityGroupUserFields(SelectedActivityGroupEntity.ActivityGroupName);
                        CRMItemTypesOptFieldsEntities = new ObservableCollection<CRMItemTypeOptFieldsEntity>(iECRMItemTypeOptFieldsEntities);

                        if (CRMItemTypesOptFieldsEntities != null && CRMItemTypesOptFieldsEntities.Count > 0)
                        {
                            foreach (var individualTypeField in CRMItemTypesOptFieldsEntities)
                            {
                                if (!string.IsNullOrEmpty(individualTypeField.ItemList))
                                {
                                    individualTypeField.ItemListForComboEntities = new ObservableCollection<ItemListEntity>();
                                    // ItemList is stored as one string with CRLF between items, so
                                    // "Hot\r\nCold" becomes two combo items. A field with an empty
                                    // ItemList keeps no combo items and its item list button stays
                                    // hidden.
                                    foreach (string itemList in individualTypeField.ItemList.Split(new string[] { "\r\n" }, StringSplitOptions.None))
                                    {
                                        individualTypeField.ItemListForComboEntities.Add(new ItemListEntity() { ItemName = itemList });
                                        individualTypeField.IsVisibleItemListBtn = true;
                                    }

                                }
                            }
                        }
                        // Appends an empty row so the grid always offers a line for a new field.
                        BlankRowForFieldTypeDetails(true);
                        if (eventOpenAddForm != null)
                        {
                            eventOpenAddForm(isEditForm);
                        }
                    }
                }
                else
                {
                    // Resets every form field for a new group and clears the user fields and
                    // activities left from the previous use.
                    IsNewForm = true;
                    if (CRMItemTypesOptFieldsEntities != null)
                    {
                        CRMItemTypesOptFieldsEntities.Clear();
                    }
                    IsAddActivitiesEnable = false;
                    ActivityGroupName = string.Empty;
                    ActivityGroupDescription = string.Empty;
                    IsInactive = false;
                    IsNameReadOnly = false;
                    IsSalesGroup = false;
                    SelectedActivityEntity = new ActivityEntity();
                    ActivityEntities = new ObservableCollection<ActivityEntity>();

                    #region Filter Users List on Selected group name
                    // The user lists are built the same way as for an edit, but the query uses the
                    // just-cleared empty name, so its result decides whether security starts
                    // checked.
                    userlist = await activityGroupDB.GetUserName(ActivityGroupName);
                    SortedUserList = new ObservableCollection<string>(userlist);
                    if (SortedUserList.Count() > 0)
                    {
                        EnableActivityGroupSecurityChecked = true;
                        userlist = await activityGroupDB.GetUserNoAccessList(ActivityGroupName);
                        UserList = new ObservableCollection<string>(userlist);
                    }
                    else
                    {
                        EnableActivityGroupSecurityChecked = false;
                        UserList = new ObservableCollection<string>(UserListCopy);
                    }
                    #endregion

                    BlankRowForFieldTypeDetails(true);
                    if (eventOpenAddForm != null)
                    {
                        eventOpenAddForm(isEditForm);
                    }
                }
                // Not awaited, so the group grid refresh runs alongside the form that was just
                // opened.
                GetActvityGroupList();

            }
            catch (Exception exp)
            {
                ErrorDialog.ShowDialog(exp);
            }
        }

        /// <summary>
        /// Needs a selected group with a name and a Yes answer. It puts the current user in
        /// CreatedUser, deletes the group and reloads the list.
        /// </summary>
        private async void DeleteActivityGroup()
        {
            try
            {
                if (SelectedActivityGroupEntity != null && SelectedActivityGroupEntity.ActivityGroupName != null)
                {
                    if (MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                    {
                        return;
                    }
                    SelectedActivityGroupEntity.CreatedUser = CommonProperties.PL_oCurrentUser.UserName;
                    await activityGroupDB.DeleteActivityGroup(SelectedActivityGroupEntity);
                    GetActvityGroupList();
                }
            }
            catch (Exception exp)
            {
                ErrorDialog.ShowDialog(exp);
            }
        }

        /// <summary>
        /// Toggles hiding of inactive groups and reloads from the database. The reload rebuilds the
        /// grid without the current SearchText, so an active search filter is not reapplied.
        /// </summary>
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
                GetActvityGroupList();
            }
            catch (Exception exp)
            {
                ErrorDialog.ShowDialog(exp);
            }
        }

        /// <summary>
        /// Applies the same in-memory filter that typing into SearchText already triggers.
        /// </summary>
        private async void SearchActivityGroup()
        {
            try
            {
                SetSearchRowSelected();
            }
            catch (Exception exp)
            {
                ErrorDialog.ShowDialog(exp);
            }
        }

        /// <summary>
        /// Validates the user fields, then updates the existing group with update audit values and
        /// continues through the same steps as SaveActivityGroup. UpdateSecurityEntries and
        /// SaveUserItemType are async void, so this method goes on to close the form and reload
        /// without waiting for them.
        /// </summary>
        private async void UpdateActivityGroup()
        {
            try
            {
                bool isActivityCategory = await ValidationCheck();
                if (!isActivityCategory)
                {
                    return;
                }
                AddactivityGroupEntity = new ActivityGroupEntity();

                AddactivityGroupEntity.ActivityGroupDescription = ActivityGroupDescription;
                AddactivityGroupEntity.ActivityGroupName = ActivityGroupName;
                AddactivityGroupEntity.IsInactive = IsInactive;
                AddactivityGroupEntity.IsSalesGroup = IsSalesGroup;
                AddactivityGroupEntity.UpdatedDate = DateTime.Now;
                // The name is the key the update is applied to; the edit form sets IsNameReadOnly,
                // so the name cannot change here.
                AddactivityGroupEntity.UpdatedUser = CommonProperties.PL_oCurrentUser.UserName;

                await activityGroupDB.UpdateActivityGroup(AddactivityGroupEntity);
                UpdateSecurityEntries();
                SaveUserItemType();
                CloseAddForm(true);
                GetActvityGroupList();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Handles OK on the new-group form in three cases. If the group was written early and its
        /// name has changed since, the row is renamed. If it was written early under the same name,
        /// nothing is written here. If it was never written, the row is inserted. Access rows and
        /// user fields are then saved, the form is closed with isOk true so ClearForm keeps the
        /// row, and the list is reloaded.
        /// </summary>
        private async void SaveActivityGroup()
        {
            try
            {
                bool isActivityCategory = await ValidationCheck();
                if (!isActivityCategory)
                {
                    return;
                }

                // For example, with IsInserted true, OldGroupName "A" and ActivityGroupName "B",
                // the row "A" is renamed to "B". With both names "A" neither branch runs, and the
                // later flag changes are not written by this method.
                if (IsInserted && OldGroupName != ActivityGroupName && !string.IsNullOrWhiteSpace(OldGroupName))
                {
                    ActivityGroupEntity updateActivityEntity = new ActivityGroupEntity();
                    updateActivityEntity.ActivityGroupName = ActivityGroupName;
                    updateActivityEntity.ActivityGroupDescription = ActivityGroupDescription;
                    updateActivityEntity.OldGroupName = OldGroupName;
                    await activityGroupDB.UpdateActivityGroupName(updateActivityEntity);
                }
                else if (!IsInserted)
                {
                    AddactivityGroupEntity = new ActivityGroupEntity();

                    AddactivityGroupEntity.ActivityGroupDescription = ActivityGroupDescription;
                    AddactivityGroupEntity.ActivityGroupName = ActivityGroupName;
                    AddactivityGroupEntity.IsInactive = IsInactive;
                    AddactivityGroupEntity.IsSalesGroup = IsSalesGroup;
                    AddactivityGroupEntity.CreatedDate = DateTime.Now;
                    AddactivityGroupEntity.CreatedUser = CommonProperties.PL_oCurrentUser.UserName;
                    await activityGroupDB.InsertActivityGroup(AddactivityGroupEntity);
                }
                UpdateSecurityEntries();
                SaveUserItemType();
                CloseAddForm(true);
                GetActvityGroupList();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Saves the group's user-defined fields under the current ActivityGroupName. Only rows
        /// with a nonzero FieldType and a non-empty Description are sent, so the blank entry row is
        /// left out. A null grid sends null.
        /// </summary>
        private async void SaveUserItemType()
        {
            try
            {
                List<CRMItemTypeOptFieldsEntity> entitiesToSave = null;
                if (CRMItemTypesOptFieldsEntities != null)
                {
                    entitiesToSave = new List<CRMItemTypeOptFieldsEntity>(CRMItemTypesOptFieldsEntities.Where(x => x.FieldType != 0 && x.Description != string.Empty && x.Description != null).ToList());
                }

                await activityGroupDB.SaveUserFieldsItemType(CommonProperties.PL_oCurrentUser.UserName, entitiesToSave, ActivityGroupName);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Returns false and shows AtleastOneItemRequired when any field of type 3 has a blank
        /// ItemList; the loop stops at the first such row. An empty or null grid passes. The method
        /// contains no await, so it finishes synchronously; on an exception it shows the error and
        /// returns false.
        /// </summary>
        private async Task<bool> ValidationCheck()
        {
            try
            {
                bool proceedValidation = false;
                if (CRMItemTypesOptFieldsEntities != null && CRMItemTypesOptFieldsEntities.Count > 0)
                {
                    foreach (CRMItemTypeOptFieldsEntity CRMItemTypeOptFieldsEntity in CRMItemTypesOptFieldsEntities)
                    {
                        if (CRMItemTypeOptFieldsEntity.FieldType == 3)//List
                        {
                            if (string.IsNullOrEmpty(CRMItemTypeOptFieldsEntity.ItemList) || string.IsNullOrWhiteSpace(CRMItemTypeOptFieldsEntity.ItemList))
                            {
                                proceedValidation = true;
                                break;
                            }
                        }
                    }
                    if (proceedValidation)
                    {
                        MessageBox.Show(SystemVariables.AtleastOneItemRequired, SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Information);
                        return false;
                    }
                }

                return true;
            }
            catch (Exception exp)
            {
                ErrorDialog.ShowDialog(exp);
                return false;
            }


        }

        /// <summary>
        /// Runs only when the view has subscribed to eventCloseAddForm. ClearForm is async void and
        /// is not awaited, so IsClosed is set and the view is told to close before any delete of an
        /// early-inserted group finishes.
        /// </summary>
        private async void CloseAddForm(bool isOk = false)
        {
            try
            {
                if (eventCloseAddForm != null)
                {
                    ClearForm(isOk);
                    IsClosed = true;
                    eventCloseAddForm();
                }
            }
            catch (Exception exp)
            {
                ErrorDialog.ShowDialog(exp);
            }
        }

        /// <summary>
        ///GetActvityGroupList
        /// </summary>
        private async void GetActvityGroupList()
        {
            try
            {
                IEnumerable<ActivityGroupEntity> ieActivityGroups = await activityGroupDB.GetActivityGroupList();

                ActivityGroupsDataEntity = new ObservableCollection<ActivityGroupEntity>(ieActivityGroups);
                if (IsInactiveShow)
                {
                    ActivityGroupsEntity = new ObservableCollection<ActivityGroupEntity>(ActivityGroupsDataEntity.Where(A => A.IsInactive == false));
                }
                else
                {
                    ActivityGroupsEntity = ActivityGroupsDataEntity;
                }
            }
            catch (Exception exp)
            {
                ErrorDialog.ShowDialog(exp);
            }

        }

        /// <summary>
        /// Sets Search Rows
        /// </summary>
        private void SetSearchRowSelected()
        {
            if (ActivityGroupsDataEntity != null && ActivityGroupsDataEntity.Count > 0 && !string.IsNullOrEmpty(SearchText))
            {
                if (IsInactiveShow)
                {
                    ActivityGroupsEntity = new ObservableCollection<ActivityGroupEntity>(ActivityGroupsDataEntity.Where(a => ((a.ActivityGroupName.ToLower()).Contains(SearchText.ToLower()) || (a.ActivityGroupDescription.ToLower()).Contains(SearchText.ToLower())) && a.IsInactive == false));
                }
                else
                {
                    ActivityGroupsEntity = new ObservableCollection<ActivityGroupEntity>(ActivityGroupsDataEntity.Where(a => ((a.ActivityGroupName.ToLower()).Contains(SearchText.ToLower()) || (a.ActivityGroupDescription.ToLower()).Contains(SearchText.ToLower()))));
                }
            }
            else if (ActivityGroupsDataEntity != null && ActivityGroupsDataEntity.Count > 0 && string.IsNullOrEmpty(SearchText))
            {
                if (IsInactiveShow)
                {
                    ActivityGroupsEntity = new ObservableCollection<ActivityGroupEntity>(ActivityGroupsDataEntity.Where(a => a.IsInactive == false));
                }
                else
                {
                    ActivityGroupsEntity = new ObservableCollection<ActivityGroupEntity>(ActivityGroupsDataEntity);
                }
            }

        }

        /// <summary>
        /// Save is disabled when security is checked but no user is granted access. Otherwise Save
        /// is enabled exactly when the name is non-empty; this test uses IsNullOrEmpty, while the
        /// ActivityGroupName setter uses IsNullOrWhiteSpace.
        /// </summary>
        public void OkButtonValidation()
        {
            if (EnableActivityGroupSecurityChecked && SortedUserList != null && SortedUserList.Count == 0)
            {
                IsValidSave = false;
            }
            else
            {
                if (!string.IsNullOrEmpty(ActivityGroupName))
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
        /// Replaces the group's access rows instead of merging them: all existing rows for
        /// ActivityGroupName are deleted first. New rows are inserted only when security is checked
        /// and users are granted. With security unchecked the group keeps no rows, which
        /// OpenAddFormActivityGroup later reads as unsecured.
        /// </summary>
        public async void UpdateSecurityEntries()
        {
            try
            {
                await activityGroupDB.DeleteActivityGroupUsers(ActivityGroupName);
                if (EnableActivityGroupSecurityChecked && SortedUserList.Count > 0)
                {
                    ActivityGroupUserEntities = new ObservableCollection<ActivityGroupUserEntity>();
                    foreach (var criteriaSortedUserlist in SortedUserList)
                    {
                        // Null names are skipped. For example, a granted list of X and Y for group
                        // "Leads" inserts two rows pairing each user with "Leads".
                        if (ActivityGroupName != null && !string.IsNullOrEmpty(ActivityGroupName) && criteriaSortedUserlist != null)
                        {
                            activityGroupUserEntity = new ActivityGroupUserEntity();
                            activityGroupUserEntity.UserName = criteriaSortedUserlist;
                            activityGroupUserEntity.ActivityGroupName = ActivityGroupName;
                            ActivityGroupUserEntities.Add(activityGroupUserEntity);
                        }
                    }
                    await activityGroupDB.InsertToActivityGroupUsers(ActivityGroupUserEntities);
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// A field that already exists in the database (FieldId above 0) is deleted there first. A
        /// row never saved, with FieldId 0, is only removed from the grid.
        /// </summary>
        public async void DeleteUserClick()
        {
            try
            {
                if (SelectedCRMItemTypeOptField != null && SelectedCRMItemTypeOptField.FieldId > 0)
                {
                    await activityGroupDB.DeleteUserFieldsItemType(SelectedCRMItemTypeOptField.FieldId, ActivityGroupName);
                }

                CRMItemTypesOptFieldsEntities.Remove(SelectedCRMItemTypeOptField);

                // After the removal a fresh blank row is appended when the grid is empty or no row
                // with FieldType 0 and an empty Description is left, so an entry line stays
                // available.
                if (CRMItemTypesOptFieldsEntities != null && CRMItemTypesOptFieldsEntities.Count == 0 || !CRMItemTypesOptFieldsEntities.Any(x => x.FieldType == 0 && string.IsNullOrEmpty(x.Description)))
                {
                    BlankRowForFieldTypeDetails(true);
                }
            }
            catch (Exception exp)
            {
                ErrorDialog.ShowDialog(exp);
            }
        }

        /// <summary>
        /// Appends a blank row only if none is already waiting (FieldType 0 and an empty
        /// Description), so repeated clicks do not stack empty rows.
        /// </summary>
        private void InsertNewBalnkRowClick()
        {
            try
            {
                if (CRMItemTypesOptFieldsEntities != null)
                {
                    if (!CRMItemTypesOptFieldsEntities.Any(x => x.FieldType == 0 && string.IsNullOrEmpty(x.Description)))
                    {
                        BlankRowForFieldTypeDetails(true);
                    }
                }
            }
            catch (Exception exp)
            {
                ErrorDialog.ShowDialog(exp);
            }
        }

        /// <summary>
        /// For a row whose SelectedFieldType is 3 the view's item list picker opens with the row's
        /// current list, using an empty string when there is none. For any other type the row's
        /// item list is disabled.
        /// </summary>
        private void AddItemsToComboBoxListClick()
        {
            try
            {
                if (SelectedCRMItemTypeOptField.SelectedFieldType == 3)
                {
                    if (EventOpenAddItemListPicker != null)
                    {
                        EventOpenAddItemListPicker(!string.IsNullOrEmpty(SelectedCRMItemTypeOptField.ItemList) ? SelectedCRMItemTypeOptField.ItemList : string.Empty);
                    }
                }
                else
                {
                    SelectedCRMItemTypeOptField.IsEnabledItemList = false;

                }
            }
            catch (Exception exp)
            {
                ErrorDialog.ShowDialog(exp);
            }
        }

        /// <summary>
        /// To Add Blank Row in Data Grid on Form Load
        /// </summary>
        public void BlankRowForFieldTypeDetails(bool isStartup)
        {
            try
            {
                if (isStartup)
                {
                    if (CRMItemTypesOptFieldsEntities != null)
                    {
                        CRMItemTypesOptFieldsEntities.Add(new CRMItemTypeOptFieldsEntity()
                        {
                            FieldId = 0,
                            FieldType = 0,
                            SelectedFieldType = 0,
                            FieldName = string.Empty,
                            Description = string.Empty,
                            IsMandatory = false,
                            DisplayOrder = 0,
                            ItemList = string.Empty,
                            IsEnabledItemList = false,
                            CreatedDate = DateTime.Now,
                            UpdatedDate = DateTime.Now
                        });
                    }
                }
                else
                {
                    if (SelectedCRMItemTypeOptField != null && SelectedCRMItemTypeOptField.FieldType != 0 && !string.IsNullOrEmpty(SelectedCRMItemTypeOptField.Description))
                    {
                        // Any row with FieldType 0 or an empty Description counts as incomplete,
                        // so at most one unfinished row is added through this path.
                        if (!CRMItemTypesOptFieldsEntities.Any(x => x.FieldType == 0 || x.Description == null || x.Description == ""))
                        {
                            if (SelectedCRMItemTypeOptField.FieldType == 3)
                            {
                                if (!string.IsNullOrEmpty(SelectedCRMItemTypeOptField.ItemList) && !string.IsNullOrWhiteSpace(SelectedCRMItemTypeOptField.ItemList))
                                {
                                    if (CRMItemTypesOptFieldsEntities != null)
                                    {
                                        CRMItemTypesOptFieldsEntities.Add(new CRMItemTypeOptFieldsEntity()
                                        {
                                            FieldId = 0,
                                            FieldType = 0,
                                            SelectedFieldType = 0,
                                            FieldName = string.Empty,
                                            Description = string.Empty,
                                            IsMandatory = false,
                                            DisplayOrder = 0,
                                            ItemList = string.Empty,
                                            IsEnabledItemList = false,
                                            CreatedDate = DateTime.Now,
                                            UpdatedDate = DateTime.Now
                                        });
                                    }
                                }
                            }
                            else
                            {
                                if (CRMItemTypesOptFieldsEntities != null)
                                {
                                    CRMItemTypesOptFieldsEntities.Add(new CRMItemTypeOptFieldsEntity()
                                    {
                                        FieldId = 0,
                                        FieldType = 0,
                                        SelectedFieldType = 0,
                                        FieldName = string.Empty,
                                        Description = string.Empty,
                                        IsMandatory = false,
                                        DisplayOrder = 0,
                                        ItemList = string.Empty,
                                        IsEnabledItemList = false,
                                        CreatedDate = DateTime.Now,
                                        UpdatedDate = DateTime.Now
                                    });
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception exp)
            {
                ErrorDialog.ShowDialog(exp);
            }
        }

        /// <summary>
        /// To Populate Field Type List
        /// </summary>
        private async void FillFieldTypeList()
        {
            try
            {
                IEnumerable<FieldTypeMasterEntity> ieFieldTypeList = await new CRMAddUserDefineFieldDB().GetFieldTypeList();
                FieldTypeList = new ObservableCollection<FieldTypeMasterEntity>(ieFieldTypeList);
                FieldTypeList.Insert(0, new FieldTypeMasterEntity() { ID = 0, FieldType = "--Select--" });
            }
            catch (Exception exp)
            {
                ErrorDialog.ShowDialog(exp);
            }
        }
    }
}
