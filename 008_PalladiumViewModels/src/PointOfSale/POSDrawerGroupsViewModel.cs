/*
 * Backs a drawer-group maintenance screen: it loads drawer groups from POSDrawerGroupsDB into
 * DrawerGroupList, filters them by active state, and picks a selection from search text. The
 * add/edit form is opened through EventOpenAddEditDrawerGroupsForm and works on two string lists.
 * User names move between UserList, the users not yet granted, and SortedUserList, the users
 * granted, while UserListCopy keeps the full user list used to refill them. Setters of the form
 * fields call OkButtonValidation, so IsOKButtonEnabled follows the name and security inputs.
 * Saving writes the group row and replaces its security rows, then reloads the list and raises
 * EventCloseAddEditDrawerGroupsForm.
 */
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using NorreLio.Palladium.Common.Settings;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.PointOfSale;
using Palladium.Entities;
using Palladium.Entities.PointOfSale;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using Newtonsoft.Json;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;

namespace Palladium.ViewModels.PointOfSale
{
    public class POSDrawerGroupsViewModel : BaseViewModel
    {
        #region Declarations

        ObservableCollection<POSDrawerGroupEntity> _drawerGroupList;
        /// <summary>
        /// Searched by SearchRow; RefreshForm points it at the same instance as DrawerGroupList, so
        /// removing an item from one removes it from the other.
        /// </summary>
        ObservableCollection<POSDrawerGroupEntity> _allDrawerGroup;
        POSDrawerGroupEntity _selectedDrawerGroup;
        /// <summary>
        /// Reused: filled from the database when editing, and rebuilt from the form fields when
        /// saving.
        /// </summary>
        POSDrawerGroupEntity DrawerGroupsEntity;
        ObservableCollection<POSDrawerGroupSecEntity> DrawerGroupSecDataList;
        POSDrawerGroupSecEntity drawerGroupSecEntity;
        string _searchText;
        string _selectedSortedUser;
        string _selectedUser;
        string _drawerGroupName;
        string _drawerGroupDescription;
        ObservableCollection<string> _userName;
        /// <summary>
        /// Full user list from GetUserList, kept unchanged so that "add all" and "remove all" can
        /// rebuild both lists from it.
        /// </summary>
        List<string> _userNameCopy;
        ObservableCollection<string> _sortedUserList;
        /// <summary>
        /// True means inactive groups are listed as well; FilterActiveRecord flips it and ClearForm
        /// resets it to false.
        /// </summary>
        bool _isActive;
        bool _isInactiveChecked;
        bool _isEnableDrawerGroupSecurity;
        bool _enableDrawerGroupSecurityChecked;
        bool _isOKButtonEnabled;
        /// <summary>
        /// Set when the form opens and read at save to choose between InsertDrawerGroup and
        /// UpdateDrawerGroup.
        /// </summary>
        bool _isDrawerGroupsEdit;
        POSDrawerGroupsDB _pOSDrawerGroupsDB;
        string _showInactiveToolTipText;
        bool _isAssignedDrawersTabVisible;
        ObservableCollection<POSDrawerEntity> _assignedDrawerList;
        #endregion

        #region Properties

        /// <summary>
        /// Validation runs only when a new collection is assigned; Add, Remove and Clear on the
        /// existing collection skip it, which is why RemoveUser calls OkButtonValidation itself.
        /// </summary>
        public ObservableCollection<string> SortedUserList
        {
            get
            {
                return _sortedUserList;
            }
            set
            {
                _sortedUserList = value;
                RaisePropertyChanged(() => SortedUserList);
                OkButtonValidation();
            }
        }

        public ObservableCollection<string> UserList
        {
            get
            {
                return _userName;
            }
            set
            {
                _userName = value;
                RaisePropertyChanged(() => UserList);
            }
        }

        public ObservableCollection<POSDrawerGroupEntity> DrawerGroupList
        {
            get
            {
                return _drawerGroupList;
            }
            set
            {
                _drawerGroupList = value;
                RaisePropertyChanged(() => DrawerGroupList);
            }
        }

        public ObservableCollection<POSDrawerGroupEntity> AllDrawerGroup
        {
            get
            {
                return _allDrawerGroup;
            }
            set
            {
                _allDrawerGroup = value;
                RaisePropertyChanged(() => AllDrawerGroup);
            }
        }

        public List<string> UserListCopy
        {
            get
            {
                return _userNameCopy;
            }
            set
            {
                _userNameCopy = value;
                RaisePropertyChanged(() => UserListCopy);
            }
        }

        public string SelectedSortedUser
        {
            get
            {
                return _selectedSortedUser;
            }
            set
            {
                _selectedSortedUser = value;
                RaisePropertyChanged(() => SelectedSortedUser);
                OkButtonValidation();
            }
        }

        public string SelectedUser
        {
            get
            {
                return _selectedUser;
            }
            set
            {
                _selectedUser = value;
                RaisePropertyChanged(() => SelectedUser);
                OkButtonValidation();
            }
        }

        public string DrawerGroupName
        {
            get
            {
                return _drawerGroupName;
            }
            set
            {
                _drawerGroupName = value;
                RaisePropertyChanged(() => DrawerGroupName);
                OkButtonValidation();
            }
        }

        public string DrawerGroupDescription
        {
            get
            {
                return _drawerGroupDescription;
            }
            set
            {
                _drawerGroupDescription = value;
                RaisePropertyChanged(() => DrawerGroupDescription);
                OkButtonValidation();
            }
        }

        public POSDrawerGroupEntity SelectedDrawerGroup
        {
            get
            {
                return _selectedDrawerGroup;
            }
            set
            {
                _selectedDrawerGroup = value;
                RaisePropertyChanged(() => SelectedDrawerGroup);
            }
        }

        /// <summary>
        /// SearchRow runs with the new value before the change notification is raised, so the
        /// selection is already updated when the binding refreshes.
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
                SearchRow(SearchText);
                RaisePropertyChanged(() => SearchText);
            }
        }

        public bool IsActive
        {
            get
            {
                return _isActive;
            }
            set
            {
                _isActive = value;
                RaisePropertyChanged(() => IsActive);
            }
        }

        public bool IsInactiveChecked
        {
            get
            {
                return _isInactiveChecked;
            }
            set
            {
                _isInactiveChecked = value;
                RaisePropertyChanged(() => IsInactiveChecked);
            }
        }

        public bool IsEnableDrawerGroupSecurity
        {
            get
            {
                return _isEnableDrawerGroupSecurity;
            }
            set
            {
                _isEnableDrawerGroupSecurity = value;
                RaisePropertyChanged(() => IsEnableDrawerGroupSecurity);
            }
        }

        /// <summary>
        /// Mirrors the checkbox into IsEnableDrawerGroupSecurity, then revalidates, because
        /// enabling security with no granted users must disable OK.
        /// </summary>
        public bool EnableDrawerGroupSecurityChecked
        {
            get
            {
                return _enableDrawerGroupSecurityChecked;
            }
            set
            {
                _enableDrawerGroupSecurityChecked = value;
                if (_enableDrawerGroupSecurityChecked)
                {
                    IsEnableDrawerGroupSecurity = true;
                }
                else
                {
                    IsEnableDrawerGroupSecurity = false;
                }
                RaisePropertyChanged(() => EnableDrawerGroupSecurityChecked);
                OkButtonValidation();
            }
        }

        public bool IsOKButtonEnabled
        {
            get
            {
                return _isOKButtonEnabled;
            }
            set
            {
                _isOKButtonEnabled = value;
                RaisePropertyChanged(() => IsOKButtonEnabled);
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

        /// <summary>
        /// Set to true only when an edited group has assigned drawers; ClearForm sets it back to
        /// false.
        /// </summary>
        public bool IsAssignedDrawersTabVisible
        {
            get
            {
                return _isAssignedDrawersTabVisible;
            }
            set
            {
                _isAssignedDrawersTabVisible = value;
                RaisePropertyChanged(() => IsAssignedDrawersTabVisible);
            }
        }

        public ObservableCollection<POSDrawerEntity> AssignedDrawerList
        {
            get
            {
                return _assignedDrawerList;
            }
            set
            {
                _assignedDrawerList = value;
                RaisePropertyChanged(() => AssignedDrawerList);
            }
        }


        #endregion

        #region Buttons

        /// <summary>
        /// The bool parameters mean "all" for AddCommand and RemoveCommand, and "edit rather than
        /// new" for NewEditDrawerGroupsCommand.
        /// </summary>
        public RelayCommand FilterActiveRecordCommand { get; set; }
        public RelayCommand<bool> AddCommand { get; set; }
        public RelayCommand<bool> RemoveCommand { get; set; }
        public RelayCommand DeleteDrawerGroupsCommand { get; set; }
        public RelayCommand<bool> NewEditDrawerGroupsCommand { get; set; }
        public RelayCommand SaveDrawerGroupCommand { get; set; }
        public RelayCommand<string> SearchCommand { get; set; }
        public RelayCommand CloseAddEditDrawerGroupFormCommand { get; set; }

        #endregion

        #region Events

        /// <summary>
        /// The view subscribes to these events to show and close the add/edit form; the view model
        /// never creates windows itself.
        /// </summary>
        public event DlgtOpenAddEditDrawerGroupForm EventOpenAddEditDrawerGroupsForm;
        public delegate void DlgtOpenAddEditDrawerGroupForm(bool isEdit);

        public event DlgtCloseAddEditDrawerGroupsForm EventCloseAddEditDrawerGroupsForm;
        public delegate void DlgtCloseAddEditDrawerGroupsForm();

        #endregion

        /// <summary>
        /// SortedUserList goes through its setter, which calls OkButtonValidation; that is harmless
        /// here because security is still unchecked, so Count is not read.
        /// </summary>
        public POSDrawerGroupsViewModel()
        {
            _drawerGroupList = new ObservableCollection<POSDrawerGroupEntity>();
            SortedUserList = new ObservableCollection<string>();
            _pOSDrawerGroupsDB = new POSDrawerGroupsDB();

            FilterActiveRecordCommand = new RelayCommand(FilterActiveRecord);
            DeleteDrawerGroupsCommand = new RelayCommand(DeleteDrawerGroups);
            NewEditDrawerGroupsCommand = new RelayCommand<bool>(NewEditDrawerGroupsClick);
            AddCommand = new RelayCommand<bool>(AddUser);
            RemoveCommand = new RelayCommand<bool>(RemoveUser);
            SaveDrawerGroupCommand = new RelayCommand(SaveDrawerGroup);
            CloseAddEditDrawerGroupFormCommand = new RelayCommand(CloseAddEditDrawerGroupsForm);
            SearchCommand = new RelayCommand<string>(SearchRow);
            ShowInactiveToolTipText = "Show Inactive";

            // RefreshForm is async void, so the constructor returns before the list is filled.
            RefreshForm();
        }

        /// <summary>
        /// Clears the current list, fetches the groups for the logged-in user, and hides inactive
        /// ones unless IsActive is true. It then shares the result with AllDrawerGroup, selects the
        /// first row and reapplies any search text. Errors are shown in ErrorDialog and are not
        /// rethrown.
        /// </summary>
        public async void RefreshForm()
        {
            if (DrawerGroupList != null)
            {
                DrawerGroupList.Clear();
            }

            try
            {
                IEnumerable<POSDrawerGroupEntity> POSDrawerGroupEntity = await _pOSDrawerGroupsDB.GetAllDrawerGroups(CommonProperties.PL_oCurrentUser.UserName);
                DrawerGroupList = new ObservableCollection<POSDrawerGroupEntity>(POSDrawerGroupEntity);

                // With IsActive false the filter keeps rows whose Inactive equals false. For
                // example, groups A (active) and B (inactive) leave only A; with IsActive true
                // both are kept.
                if (!IsActive)
                {
                    DrawerGroupList = new ObservableCollection<POSDrawerGroupEntity>(DrawerGroupList.Where(x => x.Inactive == IsActive));
                }

                // Same instance, not a copy, so SearchRow searches exactly what is listed.
                AllDrawerGroup = DrawerGroupList;
                if (DrawerGroupList != null && DrawerGroupList.Count > 0)
                {
                    SelectedDrawerGroup = DrawerGroupList.FirstOrDefault();
                    if (SearchText != null && !string.IsNullOrEmpty(SearchText))
                        SearchRow(SearchText);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Rule: with security checked and no granted users, OK is disabled whatever the name.
        /// Otherwise OK is enabled exactly when DrawerGroupName is not null or empty. Example: name
        /// "Bar", security on, 0 users gives false; after one user is added and validation runs, it
        /// gives true.
        /// </summary>
        public void OkButtonValidation()
        {
            if (EnableDrawerGroupSecurityChecked && SortedUserList.Count == 0)
            {
                IsOKButtonEnabled = false;
                return;
            }
            if (!string.IsNullOrEmpty(DrawerGroupName))
            {
                IsOKButtonEnabled = true;
            }
            else
            {
                IsOKButtonEnabled = false;
            }
        }

        /// <summary>
        /// For a new group the form is cleared first; in both modes the full user list is loaded
        /// before the form opens. In edit mode with no selected group, neither branch runs, so no
        /// form is opened.
        /// </summary>
        public async void NewEditDrawerGroupsClick(bool IsDrawerGroupsEdit)
        {
            if (!IsDrawerGroupsEdit)
                ClearForm();

            await GetUserList();
            // Starts with every user available; edit mode may narrow this below.
            UserList = new ObservableCollection<string>(UserListCopy);

            if (IsDrawerGroupsEdit && SelectedDrawerGroup != null)
            {
                _isDrawerGroupsEdit = true;

                DrawerGroupsEntity = new POSDrawerGroupEntity();
                DrawerGroupsEntity = await _pOSDrawerGroupsDB.GetDrawerGroup(SelectedDrawerGroup.DrawerGroup);

                if (DrawerGroupsEntity != null)
                {
                    DrawerGroupName = DrawerGroupsEntity.DrawerGroup;
                    DrawerGroupDescription = DrawerGroupsEntity.Description;
                    IsInactiveChecked = DrawerGroupsEntity.Inactive;

                    // Fetches every security row and keeps only those matching the selected
                    // group's name, so SortedUserList holds that group's granted users.
                    ObservableCollection<POSDrawerGroupSecEntity> _drawerGroupSecList = new ObservableCollection<POSDrawerGroupSecEntity>(await _pOSDrawerGroupsDB.GetAllDrawerGroupsSec());
                    SortedUserList = new ObservableCollection<string>();
                    foreach (POSDrawerGroupSecEntity _dts in _drawerGroupSecList.Where(x => x.DrawerGroup == SelectedDrawerGroup.DrawerGroup))
                    {
                        SortedUserList.Add(_dts.UserName);
                    }

                    if (SortedUserList.Count() > 0)
                    {
                        // Assigned through the property after SortedUserList is filled, so
                        // validation sees the granted users.
                        EnableDrawerGroupSecurityChecked = true;

                        // When users are granted, the available list comes from the database
                        // instead of UserListCopy, so granted users are not offered twice.
                        IEnumerable<string> _userList = await _pOSDrawerGroupsDB.GetrDrawerGroupUserNoAccessList(SelectedDrawerGroup.DrawerGroup);
                        UserList = new ObservableCollection<string>(_userList);
                    }
                    else
                    {
                        EnableDrawerGroupSecurityChecked = false;
                        UserList = new ObservableCollection<string>(UserListCopy);
                    }
                }

                // Loaded whether or not the group record was found; the tab is shown only when at
                // least one drawer is returned.
                IEnumerable<POSDrawerEntity> assignedDrawerList = await _pOSDrawerGroupsDB.GetAssignedDrawerList(SelectedDrawerGroup.DrawerGroup);
                AssignedDrawerList = new ObservableCollection<POSDrawerEntity>(assignedDrawerList);
                if (AssignedDrawerList != null && AssignedDrawerList.Count > 0)
                {
                    IsAssignedDrawersTabVisible = true;
                }
                if (EventOpenAddEditDrawerGroupsForm != null)
                    EventOpenAddEditDrawerGroupsForm(IsDrawerGroupsEdit);
            }
            else if (!IsDrawerGroupsEdit)
            {
                _isDrawerGroupsEdit = false;
                if (EventOpenAddEditDrawerGroupsForm != null)
                    EventOpenAddEditDrawerGroupsForm(IsDrawerGroupsEdit);
            }
        }

        /// <summary>
        /// "Add all" fills SortedUserList from UserListCopy, the full list, and not from the
        /// remaining UserList, so users already granted are not duplicated. Example: copy {A,B,C},
        /// granted {A}, available {B,C} gives granted {A,B,C} and available {}. A single add moves
        /// SelectedUser from one list to the other.
        /// </summary>
        public void AddUser(bool isAddAll)
        {
            if (isAddAll && UserList != null)
            {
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
        /// Mirror of AddUser: "remove all" restores UserList from UserListCopy and empties the
        /// granted list, and a single remove moves SelectedSortedUser back. Validation runs at the
        /// end because these in-place edits do not go through the SortedUserList setter.
        /// </summary>
        public void RemoveUser(bool isRemoveAll)
        {
            if (isRemoveAll && SortedUserList != null)
            {
                UserList = new ObservableCollection<string>(UserListCopy);
                SortedUserList.Clear();
            }
            else if (SelectedSortedUser != null && !string.IsNullOrEmpty(SelectedSortedUser))
            {
                UserList.Add(SelectedSortedUser);
                SortedUserList.Remove(SelectedSortedUser);
            }
            OkButtonValidation();
        }

        /// <summary>
        /// Awaited by NewEditDrawerGroupsClick, so UserListCopy is set before UserList is built
        /// from it.
        /// </summary>
        public async Task GetUserList()
        {
            IEnumerable<string> _userList = await _pOSDrawerGroupsDB.GetUserList();
            UserListCopy = new List<string>(_userList);
        }

        /// <summary>
        /// The tooltip is taken from the value before the flip. Example: IsActive false gives "Hide
        /// Inactive", then IsActive becomes true and the reload includes inactive groups.
        /// </summary>
        public void FilterActiveRecord()
        {
            ShowInactiveToolTipText = IsActive ? "Show Inactive" : "Hide Inactive";

            IsActive = !IsActive;
            RefreshForm();
        }

        /// <summary>
        /// Asks for confirmation, deletes the selected group in the database, and then removes it
        /// from the local list without a full reload. Answering No returns before anything changes.
        /// </summary>
        public async void DeleteDrawerGroups()
        {
            if (SelectedDrawerGroup != null)
            {

                if (MessageBox.Show("Are you sure you want to remove this item?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                {
                    return;
                }

                // The name is captured before the await, because the selection can change while
                // the delete runs.
                string SelectedDrawrGroup = SelectedDrawerGroup.DrawerGroup;
                try
                {
                    await _pOSDrawerGroupsDB.DeleteDrawerGroup(SelectedDrawrGroup);
                    // Because AllDrawerGroup shares this instance after RefreshForm, search
                    // results lose the deleted group too.
                    POSDrawerGroupEntity poS = DrawerGroupList.Where(x => x.DrawerGroup == SelectedDrawrGroup).FirstOrDefault();
                    DrawerGroupList.Remove(poS);
                }
                catch (SqlException ex)
                {
                    // SQL error number 2627 is shown with the ExceptionTitle and ExceptionMessage
                    // pair named for it; other SQL errors show the raw exception.
                    if (ex.Number == 2627)
                    {
                        ErrorDialog.ShowDialog(new Exception(), ExceptionTitle._2627SQLTitle, ExceptionMessage._2627SQLMessage);
                    }
                    else
                    {
                        ErrorDialog.ShowDialog(ex);
                    }
                }
                catch (Exception ex)
                {
                    ErrorDialog.ShowDialog(ex);
                }
            }
        }

        /// <summary>
        /// Does not filter the visible list; it only moves SelectedDrawerGroup to the first group
        /// whose name contains the text, ignoring case. An empty argument falls back to the
        /// SearchText property. Example: groups "Front" and "Bar" with text "AR" select "Bar"; no
        /// match sets the selection to null. Inactive groups are skipped unless IsActive is true.
        /// </summary>
        private void SearchRow(string searchText)
        {
            if (string.IsNullOrEmpty(searchText))
                searchText = SearchText;

            if (AllDrawerGroup != null)
            {
                int selectedRowIndex = DrawerGroupList.IndexOf(SelectedDrawerGroup);
                ObservableCollection<POSDrawerGroupEntity> drawerGroupSearch;
                if (!string.IsNullOrEmpty(searchText))
                {
                    searchText = searchText.ToLower();
                    drawerGroupSearch = new ObservableCollection<POSDrawerGroupEntity>(AllDrawerGroup.Where(x => x.DrawerGroup.ToLower().Contains(searchText)));
                }
                else
                {
                    drawerGroupSearch = new ObservableCollection<POSDrawerGroupEntity>(AllDrawerGroup);
                }

                if (!IsActive)
                {
                    drawerGroupSearch = new ObservableCollection<POSDrawerGroupEntity>(drawerGroupSearch.Where(t => !t.Inactive));
                }

                SelectedDrawerGroup = drawerGroupSearch.Any() ? drawerGroupSearch[0] : null;
            }
        }

        /// <summary>
        /// Writes the group row, then its security rows. Both update methods are async void, so
        /// each reports its own errors and this method goes on without waiting for their database
        /// calls.
        /// </summary>
        async public void SaveDrawerGroup()
        {
            try
            {
                UpdateDrawerGroupsEntries();
                UpdateSecurityEntries();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

            // In VPN mode the list is reloaded and the saved group's name is used to pick the
            // selection.
            if (mSysVariables.PL_VPNModeOn)
            {
                RefreshForm();
                SearchRow(DrawerGroupName);
            }

            // CloseAddEditDrawerGroupsForm reloads the list again after raising the close event.
            RefreshForm();
            CloseAddEditDrawerGroupsForm();
        }

        /// <summary>
        /// Builds a fresh entity from the form fields and inserts it for a new group or updates it
        /// in edit mode. When updating, OldName carries the selected group's current name alongside
        /// the edited DrawerGroup value.
        /// </summary>
        public async void UpdateDrawerGroupsEntries()
        {
            try
            {
                DrawerGroupsEntity = new POSDrawerGroupEntity();
                DrawerGroupsEntity.DrawerGroup = DrawerGroupName;
                DrawerGroupsEntity.Description = DrawerGroupDescription;
                DrawerGroupsEntity.Inactive = IsInactiveChecked;

                if (DrawerGroupsEntity != null)
                {
                    if (!_isDrawerGroupsEdit)
                    {
                        await _pOSDrawerGroupsDB.InsertDrawerGroup(DrawerGroupsEntity);
                    }
                    else
                    {
                        DrawerGroupsEntity.OldName = !string.IsNullOrEmpty(SelectedDrawerGroup.DrawerGroup)
                            ? SelectedDrawerGroup.DrawerGroup
                            : string.Empty;
                        await _pOSDrawerGroupsDB.UpdateDrawerGroup(DrawerGroupsEntity);
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Deletes every security row for DrawerGroupName first, then inserts one row per granted
        /// user only if security is checked. Saving with security unchecked therefore leaves the
        /// group with no security rows. Null user names and an empty group name add no rows.
        /// </summary>
        public async void UpdateSecurityEntries()
        {
            try
            {
                await _pOSDrawerGroupsDB.DeleteDrawerGroupSec(DrawerGroupName);

                if (EnableDrawerGroupSecurityChecked && SortedUserList.Count > 0)
                {
                    DrawerGroupSecDataList = new ObservableCollection<POSDrawerGroupSecEntity>();
                    foreach (string _sortedUser in SortedUserList)
                    {
                        if (DrawerGroupName != null && !string.IsNullOrEmpty(DrawerGroupName) && _sortedUser != null)
                        {
                            drawerGroupSecEntity = new POSDrawerGroupSecEntity();
                            drawerGroupSecEntity.UserName = _sortedUser;
                            drawerGroupSecEntity.DrawerGroup = DrawerGroupName;
                            DrawerGroupSecDataList.Add(drawerGroupSecEntity);
                        }
                    }

                    await _pOSDrawerGroupsDB.InsertToDrawerGroupSec(DrawerGroupSecDataList);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Raises the close event so the view can close the form, then reloads the list from the
        /// database.
        /// </summary>
        public void CloseAddEditDrawerGroupsForm()
        {
            EventCloseAddEditDrawerGroupsForm();
            RefreshForm();
        }

        /// <summary>
        /// Resets every form field and both user lists for a new group. DrawerGroupName is emptied
        /// first, so validation disables OK before the lists are cleared in place. Setting IsActive
        /// to false means the next reload hides inactive groups again.
        /// </summary>
        public void ClearForm()
        {
            DrawerGroupName = DrawerGroupDescription = SelectedUser = SelectedSortedUser = string.Empty;
            SelectedDrawerGroup = null;
            IsAssignedDrawersTabVisible = false;
            AssignedDrawerList = new ObservableCollection<POSDrawerEntity>();
            IsInactiveChecked = IsActive = IsEnableDrawerGroupSecurity = EnableDrawerGroupSecurityChecked = false;
            if (UserList != null)
                UserList.Clear();
            if (SortedUserList != null)
                SortedUserList.Clear();
        }
    }
}
