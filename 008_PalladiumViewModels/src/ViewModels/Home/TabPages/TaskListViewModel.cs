/*
 * Backs a task list tab and its add/edit form. Users pick a status filter, see the matching tasks,
 * change task status, delete tasks and create or edit them. A status value chosen in the combo
 * box, or an internal status type set by each action, decides which list LoadTheForm fetches.
 * After reloading, LoadTheForm tries to keep the selected row at the same position. The add/edit
 * form shares this view model's fields. NewTaskClick or EditTaskClick fills those fields and
 * raises EventOpenAddEditForm, and SaveTask or CloseAddEditForm ends the edit by raising
 * EventCloseAddEditForm. Permission checks compare the current user with the task's creator and
 * the user's admin flag.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common;
using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.AccountsReceivable;
using Palladium.DataAccess.Repository.Home.TabPages;
using Palladium.Entities.CommonEntity;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;

namespace Palladium.ViewModels.ViewModels.Home.TabPages
{
    public class TaskListViewModel : BaseViewModel
    {
        #region Declaration

        /// <summary>
        /// The view subscribes to these events to show or hide the add/edit form. They are raised
        /// only when a handler is attached.
        /// </summary>
        public delegate void DlgtCloseAddEditForm();
        public event DlgtCloseAddEditForm EventCloseAddEditForm;

        public delegate void DlgtOpenAddEditForm();
        public event DlgtOpenAddEditForm EventOpenAddEditForm;

        private TaskListDB _taskListDB;
        private CustomerCategoriesDB _customerCategoriesDB;
        /// <summary>
        /// Chooses the list LoadTheForm shows when it is not called from the combo box. It is set
        /// by the constructor and by each status-changing action before reloading.
        /// </summary>
        private TaskStatusEnums _taskStatusType;

        private bool _isAssignUserEnabled = true;
        private bool _isTaskDueDateEnabled = true;
        private bool _isModuleEnabled = true;
        private bool _isOkVisible = true;

        private ObservableCollection<string> _taskStatusList;
        private string _selectedTaskStatus;

        private ObservableCollection<ToDoEntity> _taskList;
        private ToDoEntity _selectedTask;

        private ObservableCollection<string> _assignUsers;
        private string _selectedAssignUser;

        private ObservableCollection<string> _moduleList;
        private string _selectedModule;

        private DateTime _taskDueDate;
        private string _taskName;
        private string _taskBody;
        private string _warningMessage;
        private DateTime _dueMinDate;
        /// <summary>
        /// Holds 0 for a new task, otherwise the ID of the task being edited. SaveTask passes it
        /// unchanged to SaveUpdateTask.
        /// </summary>
        private long _iD;
        private bool _isTaskNameReadOnly;
        private bool _isTaskBodyReadOnly;
        private bool _isOkEnabled;
        private string _cancelContent;

        #endregion

        #region Propertie

        public ObservableCollection<ToDoEntity> TaskList
        {
            get { return _taskList; }
            set
            {
                _taskList = value;
                RaisePropertyChanged(() => TaskList);
            }
        }

        public ToDoEntity SelectedTask
        {
            get { return _selectedTask; }
            set
            {
                _selectedTask = value;
                RaisePropertyChanged(() => SelectedTask);
            }
        }

        public ObservableCollection<string> TaskStatusList
        {
            get { return _taskStatusList; }
            set
            {
                _taskStatusList = value;
                RaisePropertyChanged(() => TaskStatusList);
            }
        }

        public string SelectedTaskStatus
        {
            get { return _selectedTaskStatus; }
            set
            {
                // The equality guard stops a repeated value from starting a second load.
                if (_selectedTaskStatus == value)
                    return;

                _selectedTaskStatus = value;
                RaisePropertyChanged(() => SelectedTaskStatus);
                // Each real change reloads the list. It passes true so the _taskStatusType switch
                // is skipped and the chosen status is used as it stands.
                LoadTheForm(true);
            }
        }

        public ObservableCollection<string> AssignUsers
        {
            get { return _assignUsers; }
            set
            {
                _assignUsers = value;
                RaisePropertyChanged(() => AssignUsers);
            }
        }

        public string SelectedAssignUser
        {
            get { return _selectedAssignUser; }
            set
            {
                _selectedAssignUser = value;
                RaisePropertyChanged(() => SelectedAssignUser);
            }
        }

        public ObservableCollection<string> ModuleList
        {
            get { return _moduleList; }
            set
            {
                _moduleList = value;
                RaisePropertyChanged(() => ModuleList);
            }
        }

        public string SelectedModule
        {
            get { return _selectedModule; }
            set
            {
                _selectedModule = value;
                RaisePropertyChanged(() => SelectedModule);
            }
        }

        public DateTime TaskDueDate
        {
            get { return _taskDueDate; }
            set
            {
                _taskDueDate = value;
                RaisePropertyChanged(() => TaskDueDate);
            }
        }

        public DateTime DueMinDate
        {
            get { return _dueMinDate; }
            set
            {
                _dueMinDate = value;
                RaisePropertyChanged(() => DueMinDate);
            }
        }

        public string TaskName
        {
            get { return _taskName; }
            set
            {
                if (_taskName == value)
                    return;

                _taskName = value;
                RaisePropertyChanged(() => TaskName);
                // Re-evaluates whether OK is enabled on every change. A null name makes Trim
                // throw, and Validation's own catch shows that.
                Validation();
            }
        }

        public string TaskBody
        {
            get { return _taskBody; }
            set
            {
                _taskBody = value;
                RaisePropertyChanged(() => TaskBody);
            }
        }

        public string WarningMessage
        {
            get { return _warningMessage; }
            set
            {
                _warningMessage = value;
                RaisePropertyChanged(() => WarningMessage);
            }
        }

        public long ID
        {
            get { return _iD; }
            set
            {
                _iD = value;
                RaisePropertyChanged(() => ID);
            }
        }

        public bool IsAssignUserEnabled
        {
            get { return _isAssignUserEnabled; }
            set
            {
                _isAssignUserEnabled = value;
                RaisePropertyChanged(() => IsAssignUserEnabled);
            }
        }

        public bool IsTaskDueDateEnabled
        {
            get { return _isTaskDueDateEnabled; }
            set
            {
                _isTaskDueDateEnabled = value;
                RaisePropertyChanged(() => IsTaskDueDateEnabled);
            }
        }

        public bool IsModuleEnabled
        {
            get { return _isModuleEnabled; }
            set
            {
                _isModuleEnabled = value;
                RaisePropertyChanged(() => IsModuleEnabled);
            }
        }

        public bool IsTaskNameReadOnly
        {
            get { return _isTaskNameReadOnly; }
            set
            {
                _isTaskNameReadOnly = value;
                RaisePropertyChanged(() => IsTaskNameReadOnly);
            }
        }

        public bool IsTaskBodyReadOnly
        {
            get { return _isTaskBodyReadOnly; }
            set
            {
                _isTaskBodyReadOnly = value;
                RaisePropertyChanged(() => IsTaskBodyReadOnly);
            }
        }

        public bool IsOkEnabled
        {
            get { return _isOkEnabled; }
            set
            {
                _isOkEnabled = value;
                RaisePropertyChanged(() => IsOkEnabled);
            }
        }

        public bool IsOkVisible
        {
            get { return _isOkVisible; }
            set
            {
                _isOkVisible = value;
                RaisePropertyChanged(() => IsOkVisible);
            }
        }

        public string CancelContent
        {
            get { return _cancelContent; }
            set
            {
                _cancelContent = value;
                RaisePropertyChanged(() => CancelContent);
            }
        }

        #endregion

        #region Commands

        public RelayCommand NewTaskCommand { get; set; }
        public RelayCommand EditTaskCommand { get; set; }
        public RelayCommand AssignedTaskCommand { get; set; }
        public RelayCommand InProgressTaskCommand { get; set; }
        public RelayCommand CompletedTaskCommand { get; set; }
        public RelayCommand DeleteTaskCommand { get; set; }
        public RelayCommand SaveTaskCommand { get; set; }
        public RelayCommand CloseAddEditFormCommand { get; set; }
        public RelayCommand DeleteSelectedTaskCommand { get; set; }

        #endregion

        #region Constructor and Events

        /// <summary>
        /// The collections must exist before BindTaskStatusComboBox adds to them. Setting the first
        /// status there already starts a load of the "Open" list through the setter. LoadTheForm()
        /// then applies the requested status type, so two loads can run at start-up.
        /// </summary>
        public TaskListViewModel(TaskStatusEnums taskStatusEnums)
        {
            _taskListDB = new TaskListDB();
            _customerCategoriesDB = new CustomerCategoriesDB();

            NewTaskCommand = new RelayCommand(NewTaskClick);
            EditTaskCommand = new RelayCommand(EditTaskClick);
            AssignedTaskCommand = new RelayCommand(AssignedTaskClick);
            InProgressTaskCommand = new RelayCommand(InProgressTaskClick);
            CompletedTaskCommand = new RelayCommand(CompletedTaskClick);
            DeleteTaskCommand = new RelayCommand(DeleteTaskClick);

            TaskStatusList = new ObservableCollection<string>();
            ModuleList = new ObservableCollection<string>();
            AssignUsers = new ObservableCollection<string>();
            TaskList = new ObservableCollection<ToDoEntity>();

            SaveTaskCommand = new RelayCommand(SaveTask);
            CloseAddEditFormCommand = new RelayCommand(CloseAddEditForm);
            DeleteSelectedTaskCommand = new RelayCommand(DeleteSelectedTask);

            _taskStatusType = taskStatusEnums;
            BindTaskStatusComboBox();
            LoadTheForm();
        }

        #endregion

        #region Other Bind Event

        /// <summary>
        /// The order of these entries matters. LoadTheForm sends a status's index as the status
        /// code: "Open" 0, "Assigned" 1, "In Progress" 2, "Completed" 3.
        /// </summary>
        private void BindTaskStatusComboBox()
        {
            try
            {
                if (TaskStatusList != null)
                {
                    TaskStatusList.Add("Open");
                    TaskStatusList.Add("Assigned");
                    TaskStatusList.Add("In Progress");
                    TaskStatusList.Add("Completed");
                    SelectedTaskStatus = TaskStatusList.FirstOrDefault();
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        private void BindModulesComboBox()
        {
            try
            {
                if (ModuleList != null)
                {
                    ModuleList.Add("< None >");
                    ModuleList.Add("General Ledger");
                    ModuleList.Add("Accounts Payable");
                    ModuleList.Add("Accounts Receivable");
                    ModuleList.Add("Inventory / Services");
                    ModuleList.Add("Warehouse");
                    ModuleList.Add("Business");
                    ModuleList.Add("SMS");
                    ModuleList.Add("< Other >");
                    SelectedModule = ModuleList.FirstOrDefault();
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// The collection is replaced rather than added to. The previous selection is read after
        /// the await, so a value set while the fetch was running is kept. An empty user list falls
        /// back to the current user's name. The selection falls back to the first entry only when
        /// no user was selected. A kept user may not be among the entries.
        /// </summary>
        private async void BindAssignedToComboBox()
        {
            try
            {
                var data = await _customerCategoriesDB.GetUserList();
                var currentAssignUser = SelectedAssignUser;
                AssignUsers = new ObservableCollection<string>(data);
                if (AssignUsers.Count == 0)
                {
                    AssignUsers.Add(CommonProperties.PL_oCurrentUser.UserName);
                }
                SelectedAssignUser = !string.IsNullOrEmpty(currentAssignUser) ? currentAssignUser : AssignUsers.FirstOrDefault();
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

         #endregion

        #region Other Methods

        /// <summary>
        /// Remembers the selected row's position, empties the list, decides the status, fetches the
        /// matching tasks, and then reselects by position. The old collection is cleared, so the
        /// view shows an empty list while the fetch runs, and then a new collection replaces it.
        /// </summary>
        private async void LoadTheForm(bool isFromComboBox = false)
        {
            try
            {
                var selectedTaskItemIndex = -1;
                if (SelectedTask != null)
                {
                    // IndexOf returns -1 if the selected task is no longer in the list, and then
                    // no row is reselected.
                    selectedTaskItemIndex = TaskList.IndexOf(SelectedTask);
                }

                TaskList.Clear();

                if (isFromComboBox == false)
                {
                    // For the first three cases, the setter starts its own load when the value
                    // differs from the current one, so two fetches of the same list run and
                    // whichever finishes last sets TaskList. Status types not covered here leave
                    // the current status unchanged.
                    switch (_taskStatusType)
                    {
                        case TaskStatusEnums.Open:
                            SelectedTaskStatus = "Open";
                            break;
                        case TaskStatusEnums.Assigned:
                            SelectedTaskStatus = "Assigned";
                            break;
                        case TaskStatusEnums.InProgress:
                            SelectedTaskStatus = "In Progress";
                            break;
                        case TaskStatusEnums.OverdueTask:
                            // Set directly, so the setter starts no load of its own that sets the
                            // status back to "Open" before the overdue check below.
                            _selectedTaskStatus = "OverdueTask";
                            break;
                    }
                }

                IEnumerable<ToDoEntity> data;

                // "OverdueTask" is not an entry in TaskStatusList. It is used as a one-off flag
                // meaning "fetch overdue tasks". Afterwards the combo is set back to "Open"
                // without starting another load.
                // A null status throws here.
                if (SelectedTaskStatus.Equals("OverdueTask"))
                {
                    data = await _taskListDB.GetTaskList(CommonProperties.PL_oCurrentUser.IsAdmin, CommonProperties.PL_oCurrentUser.UserName, (int)TaskStatusEnums.OverdueTask);
                    TaskList = new ObservableCollection<ToDoEntity>(data);
                    // The backing field is set directly so the setter does not start a load for
                    // "Open" that would replace the overdue list shown just above.
                    _selectedTaskStatus = "Open";
                    RaisePropertyChanged(() => SelectedTaskStatus);
                }
                else
                {
                    // The status's position is the code sent, so "In Progress" sends 2. A status
                    // that is not in the list would send -1.
                    data = await _taskListDB.GetTaskList(CommonProperties.PL_oCurrentUser.IsAdmin, CommonProperties.PL_oCurrentUser.UserName, TaskStatusList.IndexOf(SelectedTaskStatus));
                    TaskList = new ObservableCollection<ToDoEntity>(data);
                }

                if (selectedTaskItemIndex != -1 && TaskList.Count > 0)
                {
                    // Clamps to the last row when the new list is shorter. For example, if row 4
                    // was selected and 3 tasks come back, row 2 is selected.
                    if (selectedTaskItemIndex > TaskList.Count - 1)
                    {
                        selectedTaskItemIndex = TaskList.Count - 1;
                    }
                    SelectedTask = TaskList.ElementAt(selectedTaskItemIndex);
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Resets the form to defaults. Setting ID to 0 marks the save as a new task.
        /// </summary>
        private void NewTaskClick()
        {
            try
            {
                InitializedData();
                ID = 0;

                if (EventOpenAddEditForm != null)
                {
                    EventOpenAddEditForm();
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Copies the selected task into the form fields and opens the form. Nothing happens when
        /// no task is selected.
        /// </summary>
        private void EditTaskClick()
        {
            try
            {
                if (SelectedTask != null)
                {
                    ClearForm();
                    string enteredUser = string.Empty;

                    // This call is async and not awaited, so AssignUsers is rebuilt after this
                    // method has set SelectedAssignUser. The rebuild keeps that selection.
                    BindAssignedToComboBox();
                    BindModulesComboBox();

                    SelectedAssignUser = SelectedTask.AssignedUser;
                    // The assignee of an existing task cannot be changed.
                    IsAssignUserEnabled = false;
                    TaskDueDate = SelectedTask.DueDate;

                    // The earliest allowed due date is the session date. If the task's due date is
                    // already earlier, that date becomes the minimum instead, so the stored date
                    // stays valid. For example, a task due on the 1st with a session date of the
                    // 10th gets a minimum of the 1st.
                    if (SelectedTask.DueDate > Settings.mSysVariables.dteSessionDate)
                    {
                        DueMinDate = Settings.mSysVariables.dteSessionDate;
                    }
                    else
                    {
                        DueMinDate = SelectedTask.DueDate;
                    }

                    enteredUser = SelectedTask.EnteredUser;
                    // ElementAtOrDefault gives null for a module index outside the list instead of
                    // throwing.
                    SelectedModule = ModuleList.ElementAtOrDefault(SelectedTask.Module);
                    TaskName = SelectedTask.Title;
                    TaskBody = SelectedTask.Body;
                    ID = SelectedTask.ID;

                    // Users who are not admins and did not create the task get a read-only view
                    // with no OK button. The name comparison is case-sensitive.
                    if (CommonProperties.PL_oCurrentUser.IsAdmin == false
                        && string.Compare(CommonProperties.PL_oCurrentUser.UserName, enteredUser) != 0)
                    {
                        IsTaskDueDateEnabled = false;
                        IsModuleEnabled = false;
                        IsTaskNameReadOnly = true;
                        IsTaskBodyReadOnly = true;
                        IsOkVisible = false;
                        CancelContent = "Done";
                    }

                    WarningMessage = "Only Administrator and assigned by users (creators)\ncan edit this item.";

                    if (EventOpenAddEditForm != null)
                    {
                        EventOpenAddEditForm();
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Writes status code 0 for the task and then shows the Assigned list.
        /// </summary>
        private async void AssignedTaskClick()
        {
            try
            {
                if (SelectedTask != null)
                {
                    await _taskListDB.UpdateTaskStatus(SelectedTask.ID, 0);
                    _taskStatusType = TaskStatusEnums.Assigned;
                    LoadTheForm();
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Writes status code 1 for the task and then shows the In Progress list.
        /// </summary>
        private async void InProgressTaskClick()
        {
            try
            {
                if (SelectedTask != null)
                {
                    await _taskListDB.UpdateTaskStatus(SelectedTask.ID, 1);
                    _taskStatusType = TaskStatusEnums.InProgress;
                    LoadTheForm();
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Writes status code 2 for the task and then switches the view back to the Open list.
        /// </summary>
        private async void CompletedTaskClick()
        {
            try
            {
                if (SelectedTask != null)
                {
                    await _taskListDB.UpdateTaskStatus(SelectedTask.ID, 2);
                    _taskStatusType = TaskStatusEnums.Open;
                    LoadTheForm();
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Applies the same creator-or-admin rule as editing. Throwing sends the message to the
        /// error dialog, and nothing is deleted.
        /// </summary>
        private async void DeleteTaskClick()
        {
            try
            {
                if (SelectedTask != null)
                {
                    string enteredUser = string.Empty;
                    enteredUser = SelectedTask.EnteredUser;

                    if (CommonProperties.PL_oCurrentUser.IsAdmin == false
                        && string.Compare(CommonProperties.PL_oCurrentUser.UserName, enteredUser) != 0)
                    {
                        throw new InvalidOperationException("Only Administrator and assigned by users (creators) can remove task items.");
                    }

                    await _taskListDB.DeleteTask(SelectedTask.ID);

                    // After a delete, the view returns to the Open list.
                    _taskStatusType = TaskStatusEnums.Open;
                    LoadTheForm();
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        private void DeleteSelectedTask()
        {
            try
            {
                if (SelectedTask != null)
                {
                    // The task is deleted only on Yes.
                    var result = MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question);
                    if (result == MessageBoxResult.Yes)
                    {
                        // DeleteTaskClick is async void and not awaited, so this method returns
                        // before the delete finishes. Errors from the delete are shown by
                        // DeleteTaskClick's own catch.
                        DeleteTaskClick();
                    }
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// The form is cleared only when a close handler is attached.
        /// </summary>
        private void CloseAddEditForm()
        {
            if (EventCloseAddEditForm != null)
            {
                EventCloseAddEditForm();
                ClearForm();
            }
        }

        /// <summary>
        /// Builds a task from the form fields, saves it, closes the form and shows the Open list.
        /// If the save throws, the form stays open with its data.
        /// </summary>
        private async void SaveTask()
        {
            try
            {
                var taskEntity = new ToDoEntity();

                taskEntity.ID = ID;
                taskEntity.AssignedUser = SelectedAssignUser;
                taskEntity.DueDate = TaskDueDate;
                // The creator is always set to the current user, including when an existing task
                // is saved.
                taskEntity.EnteredUser = CommonProperties.PL_oCurrentUser.UserName;
                // "< None >" is stored as 0. A null module selection stores -1.
                taskEntity.Module = ModuleList.IndexOf(SelectedModule);
                taskEntity.Title = TaskName;
                taskEntity.Body = TaskBody;

                await _taskListDB.SaveUpdateTask(taskEntity);

                CloseAddEditForm();
                _taskStatusType = TaskStatusEnums.Open;
                LoadTheForm();
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// OK is enabled only when the name has at least one non-whitespace character.
        /// </summary>
        private void Validation()
        {
            try
            {
                if (TaskName.Trim().Length > 0)
                {
                    IsOkEnabled = true;
                }
                else
                {
                    IsOkEnabled = false;
                }
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Empties both combo lists so the Bind methods can refill them without duplicates. It also
        /// resets every permission flag to the editable state. Setting TaskName to empty runs
        /// Validation, which disables OK.
        /// </summary>
        private void ClearForm()
        {
            try
            {
                AssignUsers.Clear();
                // With no assignee selected, BindAssignedToComboBox picks the first user unless a
                // caller sets one before its fetch completes.
                SelectedAssignUser = null;
                ModuleList.Clear();
                TaskName = string.Empty;
                TaskBody = string.Empty;
                IsAssignUserEnabled = true;
                IsTaskDueDateEnabled = true;
                IsModuleEnabled = true;
                IsTaskNameReadOnly = false;
                IsTaskBodyReadOnly = false;
                IsOkVisible = true;
                CancelContent = "Cancel";
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        /// <summary>
        /// Prepares the form for a new task: both the due date and its minimum start at the session
        /// date, and the combo lists are refilled.
        /// </summary>
        public void InitializedData()
        {
            try
            {
                ClearForm();
                TaskDueDate = Settings.mSysVariables.dteSessionDate;
                DueMinDate = Settings.mSysVariables.dteSessionDate;
                BindAssignedToComboBox();
                BindModulesComboBox();
                WarningMessage = "Privacy Warning: Administrators, assigned users,\nand assigned by users can all see this item.";
                CancelContent = "Cancel";
            }
            catch (Exception exception)
            {
                ErrorDialog.ShowDialog(exception);
            }
        }

        #endregion
    }
}
