/*
 * Backs an MVVM Light form for creating or editing one CRM activity action: a comment, type,
 * status, assignee, due date, calendar times, contact e-mail, signature and attached files. The
 * constructor creates the collections and commands and starts the async loaders for statuses,
 * types, users and notification settings. It then fills the fields from the passed entity in edit
 * mode, or picks defaults in add mode. Most setters re-run OkButtonValidation, which keeps
 * IsValidActionSave and the required-field markers current, and ChangeVisibility switches the
 * enable flags by ActionUpdateMode. Save builds a new entity, while Update writes into the loaded
 * one and may persist it and send template-based notification mails; both then clear the form and
 * raise eventCloseAddForm.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.DataAccess.Repository.CRM;
using Palladium.Entities;
using System;
using System.Resources;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;

using Palladium.Common.Enums;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.CRM
{
    public class CRMActionViewModel : BaseViewModel
	{

        #region Private_Members

        /// <summary>
        /// Repository created once in the constructor and shared by the update,
        /// notification-settings, user-list, e-mail lookup, document and contact calls. The status
        /// and type lists use their own DB objects, created on each call.
        /// </summary>
        private readonly CRMActivityDB _cRMActivityDB;

        /// <summary>
        /// Keeps the mode passed to the constructor so that ReopenActionClick can restore these
        /// enable flags after a status in group 3 has forced the form read-only.
        /// </summary>
        public ActionUpdateMode _actionUpdateMode;

        private bool _isAttachedDocumentsEnabled;

        private bool _isRequiredActionTypeVisible;

        private bool _isRequiredActionStatusVisible;

        private bool _isRequiredCommentVisible;

        private bool _isRequiredEmailVisible;

        /// <summary>
        /// Shown as the last-change date; in edit mode it falls back to the created date when the
        /// entity has no update date.
        /// </summary>
        private DateTime? _updatedDate;

        private string _updatedUser;

        private bool _isReopenActionEnabled;

        /// <summary>
        /// Copied onto the entity by both save paths. ReopenActionClick sets it to true, and the
        /// edit constructor loads it from the stored entity.
        /// </summary>
        private bool _isActionReopened;

        private bool _isNotifyOnSalesDocuments;

        private bool _isCalendarEndTimeEnabled;

        private bool _isCalendarStartTimeEnabled;

        private bool _isCalendar;

        private bool _isCalendarEnabled;

        /// <summary>
        /// Name of the user who reopened the action. Set by ReopenActionClick, cleared in add mode
        /// and by ClearForm.
        /// </summary>
        private string _actionReopenedUserName;
        #endregion

        #region Properties"
        #endregion

        #region Binding_Lists

        /// <summary>
        /// Private auto-properties act as backing stores for the public properties below. The
        /// public setters raise change notification, and most of them re-run OkButtonValidation.
        /// </summary>
        private ObservableCollection<ActivityActionsStatusEntity> _activityActionStatusEntities { get; set; }
        private ObservableCollection<ActionsTypeEntity> _actionTypeEntities { get; set; }

        /// <summary>
        /// Backing list of contact e-mail addresses, replaced in full by GetContactDetails each
        /// time an e-mail action type is picked.
        /// </summary>
        private ObservableCollection<string> _contactEmailEntities { get; set; }
        private ObservableCollection<string> _fileList { get; set; }

        private ObservableCollection<string> _assignToUserList { get; set; }

        /// <summary>
        /// Backing store for SelectedFiles; the constructor starts it as an empty list.
        /// </summary>
        private List<string> _selectedFiles { get; set; }

        #endregion
        #region Binded_Controls

        private ActivityActionsStatusEntity _selectedActivityActionStatus { get; set; }

        private ActionsTypeEntity _selectedActionTypeEntity { get; set; }

        private CRMActivityActionEntity _selectedCRMActivityActionEntity { get; set; }

        /// <summary>
        /// Notification settings row read by GetCRMNotificationDetials. SendMail and
        /// sendActionUpdateMail read its activation flag and its message templates.
        /// </summary>
        private CRMNotificationEntiry _cRMNotificationEnt { get; set; }

        /// <summary>
        /// Counter raised by one on every SaveActionsClick, starting from zero.
        /// </summary>
        private long _activityActionIDCount { get; set; }

        private DateTime _dueDate { get; set; }
        #endregion

        /// <summary>
        /// Nullable so that ClearForm can empty the times. Comparisons in the StartTime and EndTime
        /// getters treat a null on either side as "in order".
        /// </summary>
        private DateTime? _startTime { get; set; }

        private DateTime? _endTime { get; set; }

        private string _selectedAssignTo { get; set; }

        private string _actionComment { get; set; }

        private string _emailID { get; set; }
        private string _signHTML { get; set; }

        private string _signText { get; set; }

        /// <summary>
        /// Drives AttachFileLabel and AttachFileGlyph through the FileCount setter.
        /// </summary>
        private int _fileCount { get; set; }

        private string _attachFileLabel { get; set; }
        private string _attachFileGlyph { get; set; }

        private bool _isActionTypeEnabled { get; set; }
        private bool _isActionStatusEnabled { get; set; }
        private bool _isAssignToEnabled { get; set; }
        private bool _isCommentEnabled { get; set; }
        private bool _isRequiredAssignToVisible { get; set; }
        /// <summary>
        /// Result of OkButtonValidation. ChangeVisibility in read-only mode also forces it false,
        /// and so do the time getters when the end is before the start.
        /// </summary>
        private bool _isValidActionSave { get; set; }
        private bool _isDueDateEnabled { get; set; }
        private bool _isInactive { get; set; }
        /// <summary>
        /// When true, UpdateActionsClick persists the entity and sends notification mails. Nothing
        /// in this class sets it, so it starts false and the host must turn it on.
        /// </summary>
        private bool _isUpdateDbMode { get; set; }
        private bool _isEmailEnabled { get; set; }
        private bool _isModified { get; set; }
        private bool _isNotifyOnSalesDocumentsEnabled { get; set; }
        private bool _isInactiveEnabled { get; set; }
        private bool _isAttachFileEnabled { get; set; }
        /// <summary>
        /// Update flag kept as an enum. It is read from the entity's integer field in both
        /// constructor branches and written back as an int by SaveActionsClick.
        /// </summary>
        private CRMActionUpdateFlag _cRMActionUpdate { get; set; }
        #region Public_Members

        /// <summary>
        /// Holds the notification settings. A blank entity is set in the constructor until
        /// GetCRMNotificationDetials replaces it with the first stored row.
        /// </summary>
        public CRMNotificationEntiry CRMNotificationEnt
        {
            get { return _cRMNotificationEnt; }
            set
            {
                _cRMNotificationEnt = value;
                RaisePropertyChanged(() => CRMNotificationEnt);
            }
        }
        /// <summary>
        /// Replacing the status list re-runs validation, because the selected status may now be
        /// checked against fresh data.
        /// </summary>
        public ObservableCollection<ActivityActionsStatusEntity> ActivityActionStatusEntities
        {
            get { return _activityActionStatusEntities; }
            set
            {
                _activityActionStatusEntities = value;
                RaisePropertyChanged(() => ActivityActionStatusEntities);
                OkButtonValidation();
            }
        }

        public ObservableCollection<ActionsTypeEntity> ActionTypeEntities
        {
            get { return _actionTypeEntities; }
            set
            {
                _actionTypeEntities = value;
                RaisePropertyChanged(() => ActionTypeEntities);
                OkButtonValidation();
            }
        }

        /// <summary>
        /// Addresses offered for an e-mail action. GetContactDetails fills it from the database
        /// contacts followed by any Outlook contacts.
        /// </summary>
        public ObservableCollection<string> ContactEmailEntities
        {
            get { return _contactEmailEntities; }
            set
            {
                _contactEmailEntities = value;
                RaisePropertyChanged(() => ContactEmailEntities);
            }
        }

        /// <summary>
        /// Replacing the user list re-runs validation. The add-mode default assignee is chosen from
        /// this list.
        /// </summary>
        public ObservableCollection<string> AssignToUserList
        {
            get { return _assignToUserList; }
            set
            {
                _assignToUserList = value;
                RaisePropertyChanged(() => AssignToUserList);
                OkButtonValidation();
            }
        }

        /// <summary>
        /// Only assigning a new collection updates FileCount. Calling Add on the existing
        /// collection does not reach this setter, which is why GetActivityDocuments sets FileCount
        /// itself after each Add.
        /// </summary>
        public ObservableCollection<string> FileList
        {
            get { return _fileList; }
            set
            {
                _fileList = value;
                RaisePropertyChanged(() => FileList);
                // A null list leaves FileCount, and with it the attach label and glyph, at its
                // previous value.
                if (FileList != null)
                {
                    FileCount = FileList.Count;
                }
            }
        }

        /// <summary>
        /// Plain list with change notification. The constructor starts it empty.
        /// </summary>
        public List<string> SelectedFiles
        {
            get { return _selectedFiles; }
            set
            {
                _selectedFiles = value;
                RaisePropertyChanged(() => SelectedFiles);
            }
        }

        /// <summary>
        /// Choosing a type re-validates first and then resets EmailID. That reset re-validates
        /// again, so the final save state reflects the cleared address.
        /// </summary>
        public ActionsTypeEntity SelectedActionTypeEntity
        {
            get { return _selectedActionTypeEntity; }
            set
            {
                _selectedActionTypeEntity = value;
                RaisePropertyChanged(() => SelectedActionTypeEntity);
                OkButtonValidation();
                // Example: picking a type whose IsEmailAction is true enables the e-mail field,
                // empties EmailID and starts loading contacts. With EmailID empty,
                // IsValidActionSave becomes false and the e-mail marker shows until an address is
                // entered.
                if (SelectedActionTypeEntity != null
                    && !string.IsNullOrWhiteSpace(SelectedActionTypeEntity.ActionType)
                    && SelectedActionTypeEntity.IsEmailAction)
                {
                    IsEmailEnabled = true;
                    EmailID=string.Empty;
                    // Runs async and returns before the contacts arrive; ContactEmailEntities is
                    // replaced when loading ends.
                    GetContactDetails();
                }
                else
                {
                    // Any other type, or a blank one, disables and empties the e-mail field. For
                    // this reason GetActionTypeList saves EmailID around its own assignment.
                    IsEmailEnabled = false;
                    EmailID = string.Empty;
                }
            }
        }

        /// <summary>
        /// Every status change re-runs validation, because a status with a blank StatusType blocks
        /// saving.
        /// </summary>
        public ActivityActionsStatusEntity SelectedActivityActionStatus
        {
            get { return _selectedActivityActionStatus; }
            set
            {
                _selectedActivityActionStatus = value;
                RaisePropertyChanged(() => SelectedActivityActionStatus);
                OkButtonValidation();
            }
        }

        /// <summary>
        /// No change notification is raised here. The property holds either the entity being edited
        /// or, after SaveActionsClick, the newly built entity, which ClearForm leaves in place.
        /// </summary>
        public CRMActivityActionEntity SelectedCRMActivityActionEntity
        {
            get { return _selectedCRMActivityActionEntity; }
            set { _selectedCRMActivityActionEntity = value; }
        }


        /// <summary>
        /// Re-validates on every change, so setting the due date also refreshes the save state.
        /// </summary>
        public DateTime DueDate
        {
            get { return _dueDate; }
            set
            {
                _dueDate = value;
                RaisePropertyChanged(() => DueDate);
                OkButtonValidation();

            }
        }
        public DateTime? StartTime
        {
            // The getter validates the time order every time it is read, including by a binding
            // after RaisePropertyChanged. The setter itself does no checks.
            get
            {
                // Lifted DateTime? comparison is false when either side is null. Example: start
                // 10:00 and end 09:00 sets the error and blocks saving, while end 11:00 or a null
                // time clears the message.
                if (_endTime < _startTime)
                {
                    DateErrorMessage = "*End Time Must Be Greater Than Start Time.";
                    IsValidActionSave = false;
                }

                else
                {
                    DateErrorMessage = "";
                    // When the times are in order and the form is editable, the save flag is
                    // refreshed by OkButtonValidation.
                    if (IsCalendarEnabled)
                    {
                        OkButtonValidation();
                    }
                }
                return _startTime;
            }
            set
            {
                _startTime = value;
                RaisePropertyChanged(() => StartTime);


            }
        }

        /// <summary>
        /// Runs the same order check as StartTime, so whichever of the two is read last decides
        /// DateErrorMessage and the save flag.
        /// </summary>
        public DateTime? EndTime
        {
            get
            {
                // A read-only form, where IsCalendarEnabled is false, only clears the message
                // here. It does not re-validate, so the false save flag set by ChangeVisibility
                // stays.
                if (_endTime < _startTime)
                {
                    DateErrorMessage = "*End Time Must Be Greater Than Start Time.";
                    IsValidActionSave = false;
                }
                else
                {
                    DateErrorMessage = "";
                    if (IsCalendarEnabled)
                    {
                        OkButtonValidation();
                    }
                }
                return _endTime;
            }
            set
            {
                _endTime = value;
                RaisePropertyChanged(() => EndTime);

            }
        }






        /// <summary>
        /// Display-only last-change date. Nothing in this class writes it back to the entity.
        /// </summary>
        public DateTime? UpdatedDate
        {
            get { return _updatedDate; }
            set
            {
                _updatedDate = value;
                RaisePropertyChanged(() => UpdatedDate);
            }
        }

        /// <summary>
        /// Holds an empty string when the times are in order and the error text otherwise. It is
        /// set as a side effect of reading StartTime or EndTime.
        /// </summary>
        public string DateErrorMessage
        {
            get { return _dateErrorMessage; }
            set
            {
                _dateErrorMessage = value;
                RaisePropertyChanged(() => DateErrorMessage);
            }
        }
        /// <summary>
        /// Counts saves made through this instance; it is not written into the saved entity.
        /// </summary>
        public long ActivityActionIDCount 
        {
            get { return _activityActionIDCount; }
            set
            {
                _activityActionIDCount = value;
                RaisePropertyChanged(() => ActivityActionIDCount);
            }
        }

       

        /// <summary>
        /// Display-only user name; in edit mode it falls back to the creator when no updater is
        /// stored.
        /// </summary>
        public string UpdatedUser
        {
            get { return _updatedUser; }
            set
            {
                _updatedUser = value;
                RaisePropertyChanged(() => UpdatedUser);
            }
        }

        /// <summary>
        /// Re-validates on every change; an empty comment blocks saving.
        /// </summary>
        public string ActionComment
        {
            get { return _actionComment; }
            set
            {
                _actionComment = value;
                RaisePropertyChanged(() => ActionComment);
                OkButtonValidation();
            }
        }
        /// <summary>
        /// Re-validates on every change, because an e-mail action type needs an address before it
        /// can be saved.
        /// </summary>
        public string EmailID
        {
            get { return _emailID; }
            set
            {
                _emailID = value;
                RaisePropertyChanged(() => EmailID);
                OkButtonValidation();
            }
        }

        /// <summary>
        /// Re-validates on every change; a blank assignee blocks saving and shows its marker.
        /// </summary>
        public string SelectedAssignTo
        {
            get { return _selectedAssignTo; }
            set
            {
                _selectedAssignTo = value;
                RaisePropertyChanged(() => SelectedAssignTo);
                OkButtonValidation();
            }
        }

        /// <summary>
        /// Copied into the entity by both save paths and re-validated when it changes.
        /// </summary>
        public string ActionReopenedUserName
        {
            get { return _actionReopenedUserName; }
            set
            {
                _actionReopenedUserName = value;
                RaisePropertyChanged(() => ActionReopenedUserName);
                OkButtonValidation();
            }
        }

        /// <summary>
        /// Stored only; neither save path copies it to the entity. SignText is the value that is
        /// saved and mailed.
        /// </summary>
        public string SignHTML
        {
            get { return _signHTML; }
            set
            {
                _signHTML = value;
                RaisePropertyChanged(() => SignHTML);
            }
        }
        /// <summary>
        /// Saved with the action (blank becomes empty) and appended to the end of the mail sent to
        /// the action's contact address.
        /// </summary>
        public string SignText
        {
            get { return _signText; }
            set
            {
                _signText = value;
                RaisePropertyChanged(() => SignText);
            }
        }

        /// <summary>
        /// Bound save state computed by OkButtonValidation. Other code sets it directly to false to
        /// block saving.
        /// </summary>
        public bool IsValidActionSave
        {
            get { return _isValidActionSave; }
            set
            {
                _isValidActionSave = value;
                RaisePropertyChanged(() => IsValidActionSave);
            }
        }

        /// <summary>
        /// Its setter re-validates, so every ChangeVisibility call re-runs OkButtonValidation part
        /// way through setting its flags.
        /// </summary>
        public bool IsDueDateEnabled
        {
            get { return _isDueDateEnabled; }
            set
            {
                _isDueDateEnabled = value;
                RaisePropertyChanged(() => IsDueDateEnabled);
                OkButtonValidation();
            }
        }

        /// <summary>
        /// Copied to the entity on save; every change re-validates.
        /// </summary>
        public bool IsInactive
        {
            get { return _isInactive; }
            set
            {
                _isInactive = value;
                RaisePropertyChanged(() => IsInactive);
                OkButtonValidation();
            }
        }

        /// <summary>
        /// Set from outside this class; see the backing field for the effect.
        /// </summary>
        public bool IsUpdateDbMode
        {
            get { return _isUpdateDbMode; }
            set
            {
                _isUpdateDbMode = value;
                RaisePropertyChanged(() => IsUpdateDbMode);
            }
        }

        /// <summary>
        /// Enable flags for individual controls. ChangeVisibility sets all of them together for
        /// each ActionUpdateMode.
        /// </summary>
        public bool IsAttachedDocumentsEnabled
        {
            get { return _isAttachedDocumentsEnabled; }
            set
            {
                _isAttachedDocumentsEnabled = value;
                RaisePropertyChanged(() => IsAttachedDocumentsEnabled);
            }
        }

        public bool IsActionTypeEnabled
        {
            get { return _isActionTypeEnabled; }
            set { _isActionTypeEnabled = value;
                RaisePropertyChanged(() => IsActionTypeEnabled);
             }
        }
        public bool IsActionStatusEnabled
        {
            get { return _isActionStatusEnabled; }
            set { _isActionStatusEnabled = value;
                RaisePropertyChanged(() => IsActionStatusEnabled);
                }
        }
        public bool IsAssignToEnabled
        {
            get { return _isAssignToEnabled; }
            set { _isAssignToEnabled = value;
                RaisePropertyChanged(() => IsAssignToEnabled);
                }
        }
        public bool IsCommentEnabled
        {
            get { return _isCommentEnabled; }
            set { _isCommentEnabled = value ;
                RaisePropertyChanged(() => IsCommentEnabled);
                }
        }

        public bool IsEmailEnabled
        {
            get { return _isEmailEnabled; }
            set { _isEmailEnabled = value;
                RaisePropertyChanged(() => IsEmailEnabled);
            }
        }

        /// <summary>
        /// True in edit mode when a change date or user was found. Because those fall back to the
        /// created values, any entity that has either value counts as modified.
        /// </summary>
        public bool IsModified
        {
            get { return _isModified; }
            set { _isModified = value;
                RaisePropertyChanged(() => IsModified);
            }
        }

        /// <summary>
        /// Saved with the action. ReopenActionClick sets it, and the edit constructor loads it from
        /// the stored entity.
        /// </summary>
        public bool IsActionReopened
        {
            get { return _isActionReopened; }
            set { _isActionReopened = value;
                RaisePropertyChanged(() => IsActionReopened);
            }
        }
        /// <summary>
        /// Copied to the entity on save. ClearForm resets it to false.
        /// </summary>
        public bool IsNotifyOnSalesDocuments
        {
            get { return _isNotifyOnSalesDocuments; }
            set { _isNotifyOnSalesDocuments = value;
                RaisePropertyChanged(() => IsNotifyOnSalesDocuments);
            }
        }

        /// <summary>
        /// Order matters: turning the calendar on in an editable form sets both times to now and
        /// enables the pickers. In a read-only form it only disables the pickers and keeps the
        /// times.
        /// </summary>
        public bool IsCalendar
        {
            get { return _isCalendar; }
            set { _isCalendar = value;
                RaisePropertyChanged(() => IsCalendar);
                if (IsCalendar)
                {
                    if (IsCalendarEnabled)
                    {
                        IsCalendarStartTimeEnabled = true;
                        IsCalendarEndTimeEnabled = true;
                        StartTime = DateTime.Now;
                        EndTime = DateTime.Now;
                    }
                    else
                    {
                        IsCalendarStartTimeEnabled = false;
                        IsCalendarEndTimeEnabled = false;
                    }
                }
                else
                {
                    IsCalendarStartTimeEnabled = false;
                    IsCalendarEndTimeEnabled = false;
                    StartTime = DateTime.Now;
                    EndTime = DateTime.Now;
                }
            }
        }
        /// <summary>
        /// Does not touch the pickers by itself. It decides how IsCalendar enables them, and
        /// whether the StartTime and EndTime getters re-validate when the times are in order.
        /// </summary>
        public bool IsCalendarEnabled
        {
            get { return _isCalendarEnabled; }
            set { _isCalendarEnabled = value;
                RaisePropertyChanged(() => IsCalendarEnabled);
            }
        }

        public bool IsCalendarStartTimeEnabled
        {
            get { return _isCalendarStartTimeEnabled; }
            set {
                _isCalendarStartTimeEnabled = value;
                RaisePropertyChanged(() => IsCalendarStartTimeEnabled);
            }
        }

        public bool IsCalendarEndTimeEnabled
        {
            get { return _isCalendarEndTimeEnabled; }
            set {
                _isCalendarEndTimeEnabled = value;
                RaisePropertyChanged(() => IsCalendarEndTimeEnabled);
                }
        }

        public bool IsNotifyOnSalesDocumentsEnabled
        {
            get { return _isNotifyOnSalesDocumentsEnabled; }
            set {
                _isNotifyOnSalesDocumentsEnabled = value;
                RaisePropertyChanged(() => IsNotifyOnSalesDocumentsEnabled);
            }
        }
        public bool IsInactiveEnabled
        {
            get { return _isInactiveEnabled; }
            set {
                _isInactiveEnabled = value;
                RaisePropertyChanged(() => IsInactiveEnabled);
            }
        }

        public bool IsAttachFileEnabled
        {
            get { return _isAttachFileEnabled; }
            set {
                _isAttachFileEnabled = value;
                RaisePropertyChanged(() => IsAttachFileEnabled);
            }
        }

        public bool IsReopenActionEnabled
        {
            get { return _isReopenActionEnabled; }
            set {
                _isReopenActionEnabled = value;
                RaisePropertyChanged(() => IsReopenActionEnabled);
            }
        }
        /// <summary>
        /// Required-field markers. OkButtonValidation recomputes them on each run, independently of
        /// the save flag.
        /// </summary>
        public bool IsRequiredAssignToVisible
        {
            get { return _isRequiredAssignToVisible; }
            set {
                _isRequiredAssignToVisible = value;
                RaisePropertyChanged(() => IsRequiredAssignToVisible);
                }
        }
        public bool IsRequiredCommentVisible
        {
            get { return _isRequiredCommentVisible; }
            set {
                _isRequiredCommentVisible = value;
                RaisePropertyChanged(() => IsRequiredCommentVisible);
            }
        }

        public bool IsRequiredActionStatusVisible
        {
            get { return _isRequiredActionStatusVisible; }
            set {
                _isRequiredActionStatusVisible = value;
                RaisePropertyChanged(() => IsRequiredActionStatusVisible);
            }
        }
        public bool IsRequiredActionTypeVisible
        {
            get { return _isRequiredActionTypeVisible; }
            set { _isRequiredActionTypeVisible = value;
                RaisePropertyChanged(() => IsRequiredActionTypeVisible);
            }
        }
        public bool IsRequiredEmailVisible
        {
            get { return _isRequiredEmailVisible; }
            set { _isRequiredEmailVisible = value;
                RaisePropertyChanged(() => IsRequiredEmailVisible);
            }
        }

        /// <summary>
        /// Example: 3 files set the label to SystemVariables.AttachFilesHot formatted with 3 and
        /// select the highlighted paperclip glyph. 0 files select the plain AttachFiles label and
        /// glyph.
        /// </summary>
        public int FileCount
        {
            get { return _fileCount; }
            set
            {
                _fileCount = value;
                RaisePropertyChanged(() => FileCount);
                AttachFileLabel = value > 0
                    ? string.Format(SystemVariables.AttachFilesHot, value)
                    : SystemVariables.AttachFiles;
                AttachFileGlyph = value > 0 ? SystemVariables.GlyphPaperclipHot : SystemVariables.GlyphPaperclip;
            }
        }

        public string AttachFileLabel
        {
            get { return _attachFileLabel; }
            set
            {
                _attachFileLabel = value;
                RaisePropertyChanged(() => AttachFileLabel);
            }
        }
        public string AttachFileGlyph
        {
            get { return _attachFileGlyph; }
            set
            {
                _attachFileGlyph = value;
                RaisePropertyChanged(() => AttachFileGlyph);
            }
        }
        /// <summary>
        /// Carries the entity's update flag. SaveActionsClick writes it back as an int, and
        /// SendMail uses the per-action flags to decide which mails to send.
        /// </summary>
        public CRMActionUpdateFlag CRMActionUpdate
        {
            get { return _cRMActionUpdate; }
            set { _cRMActionUpdate = value;
                RaisePropertyChanged(() => CRMActionUpdate);
            }
        }
        #endregion



        #region Commands
        /// <summary>
        /// SaveActions Command
        /// </summary>
        public RelayCommand SaveActionsCommand { get; set; }
        /// <summary>
        /// UpdateActions Command
        /// </summary>
        public RelayCommand UpdateActionsCommand { get; set; }
        /// <summary>
        /// CloseAddForm Command
        /// </summary>
        public RelayCommand CloseAddFormCommand { get; set; }
        /// <summary>
        /// Attachemnt Dailog Open Command
        /// </summary>
        public RelayCommand OpenFileBrowserCommand { get; set; }

        /// <summary>
        /// Action Reopen Command
        /// </summary>
        public RelayCommand ReopenActionCommand { get; set; }

        /// <summary>
        /// Sign Open Command
        /// </summary>
        public RelayCommand OpenSignCommand { get; set; }
        #endregion

        #region Events
        /// <summary>
        /// Save and notify CRM page to load updated list of values on save click
        /// </summary>
        public event dlgtCloseAddForm eventCloseAddForm;
        /// <summary>
        /// Get FileName on selection Mode
        /// </summary>
        public event dlgtGetSelectedItemsFiles eventGetSelectedItemsFiles;
        /// <summary>
        /// Load Calendar Event
        /// </summary>
        public event dlgtLoadCalendarData eventLoadCalendarData;

        /// <summary>
        /// Open Attchment Dailog Event
        /// </summary>
        public event dlgtOpenAttchmentDailog EventOpenAttchmentDailog;

        /// <summary>
        /// Open Sign Dailog Event
        /// </summary>
        public event dlgtOpenSignDailog EventOpenSignDailog;

        /// <summary>
        /// Close Form Action
        /// </summary>
        public delegate void dlgtCloseAddForm();
        /// <summary>
        /// Get Selectecd Files
        /// </summary>
        /// <returns></returns>
        public delegate List<string> dlgtGetSelectedItemsFiles();

        /// <summary>
        /// Load Calendar
        /// </summary>
        public delegate void dlgtLoadCalendarData();


        /// <summary>
        /// Open Attchment Dailog
        /// </summary>
        public delegate void dlgtOpenAttchmentDailog();

        /// <summary>
        /// Open Sign Dailog
        /// </summary>
        public delegate void dlgtOpenSignDailog();
        #endregion

        /// <summary>
        /// Folder for documents fetched from the database: the roaming application-data folder plus
        /// a Palladium subfolder. GetActivityDocuments writes each file here under its bare file
        /// name.
        /// </summary>
        public string FileBasePath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\";
        /// <summary>
        /// Starts as an empty string rather than null, so the message is blank before the first
        /// time check runs.
        /// </summary>
        private string _dateErrorMessage = "";
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="cRMActivityActionEntity"></param>
        /// <param name="IsEditMode"></param>
        public CRMActionViewModel(CRMActivityActionEntity cRMActivityActionEntity, bool IsEditMode,ActionUpdateMode actionUpdateMode)
		{
			// Order matters here: the collections and blank selections are created before the
			// loaders run and before any lookup, so validation and the edit-mode queries never
			// meet a null list or a null selection.
			_cRMActivityDB = new CRMActivityDB();
			FileList = new ObservableCollection<string>();
            AssignToUserList = new ObservableCollection<string>();
            SelectedFiles = new List<string>();
            ActivityActionStatusEntities = new ObservableCollection<ActivityActionsStatusEntity>();
            ActionTypeEntities = new ObservableCollection<ActionsTypeEntity>();
            ContactEmailEntities = new ObservableCollection<string>();
            CRMNotificationEnt = new CRMNotificationEntiry();
            SelectedActivityActionStatus = new ActivityActionsStatusEntity();
            SelectedActionTypeEntity = new ActionsTypeEntity();
            // A blank entity lets the async status and type loaders read ActionStatus and
            // ActionType without a null check. In add mode those stay blank, so the loaders select
            // nothing.
            SelectedCRMActivityActionEntity = new CRMActivityActionEntity();
            // Each command runs one private handler with no CanExecute check; the enable state
            // comes from the bound flags.
            SaveActionsCommand = new RelayCommand(SaveActionsClick);
            UpdateActionsCommand = new RelayCommand(UpdateActionsClick);
            CloseAddFormCommand = new RelayCommand(CloseAddFormClick);
            OpenFileBrowserCommand = new RelayCommand(OpenFileBrowserClick);
            ReopenActionCommand = new RelayCommand(ReopenActionClick);
            OpenSignCommand = new RelayCommand(OpenSignClick);
            IsDueDateEnabled = true;
            DueDate = DateTime.Now;
            // IsCalendar is set before IsCalendarEnabled, so its false branch runs: both times are
            // set to now and both pickers are disabled.
            IsCalendar = false;
            IsCalendarEnabled = true;
            IsCalendarStartTimeEnabled = false;
            IsCalendarEndTimeEnabled = false;
            IsEmailEnabled = false;
            // The status, type, user and notification loaders start here. The edit-mode lookups
            // further down fall back to a blank entity while the matching list is still empty, and
            // the status and type loaders select the stored entries once they finish.
            LoadSQLData();
            // Sets the attach label and glyph to their empty state before the edit-mode file list
            // can change them.
            FileCount = 0;
            // The mode is stored before ChangeVisibility so that later re-applications, after a
            // reopen or a status load, use the same mode.
            _actionUpdateMode = actionUpdateMode;
            ChangeVisibility(_actionUpdateMode);
            if (IsEditMode)
            {
                SelectedCRMActivityActionEntity = cRMActivityActionEntity;
                ActionComment = SelectedCRMActivityActionEntity.ActionDescription;
                
                // The stored status name is matched exactly against StatusType. With no match the
                // selection becomes a blank entity, which marks the status as required and blocks
                // saving.
                SelectedActivityActionStatus = ActivityActionStatusEntities.Where(x => x.StatusType == SelectedCRMActivityActionEntity.ActionStatus).Count() > 0 ? ActivityActionStatusEntities.Where(x => x.StatusType == SelectedCRMActivityActionEntity.ActionStatus).First() : new ActivityActionsStatusEntity();
                // The type setter empties EmailID, so the stored address must be assigned after
                // this line, as it is below.
                SelectedActionTypeEntity = ActionTypeEntities.Where(x => x.ActionType == SelectedCRMActivityActionEntity.ActionType).Count() > 0 ? ActionTypeEntities.Where(x => x.ActionType == SelectedCRMActivityActionEntity.ActionType).First() : new ActionsTypeEntity();
                SelectedAssignTo = SelectedCRMActivityActionEntity.AssignTo;
                DueDate = SelectedCRMActivityActionEntity.DueDate;
                // A null stored list becomes an empty collection; the FileList setter then updates
                // FileCount to match.
                FileList = SelectedCRMActivityActionEntity.FileList== null ? new ObservableCollection<string>() : SelectedCRMActivityActionEntity.FileList;
                IsInactive = SelectedCRMActivityActionEntity.IsInactive;
                EmailID = SelectedCRMActivityActionEntity.EmailId;
                // Falls back to the created date when the action was never updated; the user name
                // below falls back in the same way.
                UpdatedDate = SelectedCRMActivityActionEntity.UpdateDate == null ? SelectedCRMActivityActionEntity.CreatedDate : SelectedCRMActivityActionEntity.UpdateDate;
                UpdatedUser = string.IsNullOrWhiteSpace(SelectedCRMActivityActionEntity.UpdatedUser) ? SelectedCRMActivityActionEntity.CreatedUser : SelectedCRMActivityActionEntity.UpdatedUser;
                IsActionReopened = SelectedCRMActivityActionEntity.IsActionReopened;
                IsNotifyOnSalesDocuments = SelectedCRMActivityActionEntity.IsNotifyOnSalesDocuments;
                ActionReopenedUserName = SelectedCRMActivityActionEntity.ActionReopenedUserName;
                // Set before the times because the IsCalendar setter overwrites both times with
                // now.
                IsCalendar = SelectedCRMActivityActionEntity.IsCalendar;
                // The stored start and end carry their date, as the calendar shows them.
                StartTime = SelectedCRMActivityActionEntity.StartTime;
                EndTime = SelectedCRMActivityActionEntity.EndTime;
                SignText = SelectedCRMActivityActionEntity.SignText;
                // Documents are fetched from the database only when the entity carries no files
                // and has a positive ID. Example: an unsaved action with ID 0 keeps its empty
                // list.
                if ((SelectedCRMActivityActionEntity.FileList==null) || (SelectedCRMActivityActionEntity.FileList.Count <= 0))
                {
                    if (SelectedCRMActivityActionEntity.ActivityActionID > 0)
					{
						GetActivityDocuments();
					}
                }

                IsModified = (UpdatedDate == null && UpdatedUser == null) ? false : true;

                // Status group 3 enables the reopen button and makes the whole form read-only,
                // which in turn blocks saving until the action is reopened.
                IsReopenActionEnabled = SelectedActivityActionStatus.StatusGroup == 3 ? true : false;

                ChangeVisibility(SelectedActivityActionStatus.StatusGroup == 3 ? ActionUpdateMode.All_ReadOnly : _actionUpdateMode);
                // Reads the stored integer flag back as the enum so that a later save writes it
                // unchanged.
                CRMActionUpdate =(CRMActionUpdateFlag)_selectedCRMActivityActionEntity.CRMActionUpdateFlag; 
            }
            else
            {
                // Add mode defaults to the first predefined status in the Opened group. If no such
                // status is in the list yet, the selection is a blank entity.
                SelectedActivityActionStatus = ActivityActionStatusEntities.Where(x => x.StatusGroup == (int)DefaultActionStatusGroup.Opened && x.IsPredefined == true).Count() > 0 ? ActivityActionStatusEntities.Where(x => x.StatusGroup == (int)DefaultActionStatusGroup.Opened && x.IsPredefined == true).First() : new ActivityActionsStatusEntity();
                // Example: the Administrator is logged in and the list starts with another user,
                // so that user becomes the assignee. Everyone else, or an empty list, gets the
                // current user's name.
                if ((AssignToUserList != null) && (AssignToUserList.Count > 0) && (AssignToUserList.First() != "Administrator") && (CommonProperties.PL_oCurrentUser.UserName == "Administrator"))
                {
                    SelectedAssignTo = AssignToUserList.First();
                }
                else
                {
                    SelectedAssignTo = CommonProperties.PL_oCurrentUser.UserName;
                }
                IsModified = false;

                // Add mode also reads the update flag from the passed entity, so callers must pass
                // a non-null entity even when not editing.
                CRMActionUpdate = (CRMActionUpdateFlag)cRMActivityActionEntity.CRMActionUpdateFlag;
                IsReopenActionEnabled = false;
                ActionReopenedUserName = string.Empty;
                FileList = new ObservableCollection<string>();
                SignText = "";
            }
          
        }

        /// <summary>
        /// Raises the signature event only when the host has subscribed; without a subscriber the
        /// command does nothing.
        /// </summary>
        private void OpenSignClick()
        {
            if (EventOpenSignDailog != null)
            {
                EventOpenSignDailog.Invoke();
            }

        }

        /// <summary>
        /// Reopened or enable the Action to Edit mode
        /// </summary>
        private void ReopenActionClick()
        {
            // The mode's enable flags are restored first, undoing the read-only state from group
            // 3. The status is then switched to Reopened, the reopener recorded, and the reopen
            // button and status box locked. The finally block re-validates even after an error.
            try
            {
                IsActionReopened = true;
                ChangeVisibility(_actionUpdateMode);
                // Matches StatusType against the description text of the Reopened enum value. With
                // no match the status becomes blank, which keeps saving blocked.
                SelectedActivityActionStatus = ActivityActionStatusEntities.Where(x => x.StatusType == EnumHelper.GetDescriptionAttribute(DefaultActionStatus.Reopened, true)).Count() > 0 ? ActivityActionStatusEntities.Where(x => x.StatusType == EnumHelper.GetDescriptionAttribute(DefaultActionStatus.Reopened, true)).First() : new ActivityActionsStatusEntity();
                ActionReopenedUserName = CommonProperties.PL_oCurrentUser.UserName;
                IsReopenActionEnabled =false;
                // Locks the status choice after a reopen even in modes whose ChangeVisibility call
                // just enabled it.
                IsActionStatusEnabled = false;

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
            finally
            {
                // With IsReopenActionEnabled now false, this validation run can enable saving for
                // the first time since the form opened.
                OkButtonValidation();
            }

        }
        /// <summary>
        /// Change Control Visibility
        /// </summary>
        /// <param name="actionUpdateMode"></param>
        private void ChangeVisibility(ActionUpdateMode actionUpdateMode)
        {
            // Sets every enable flag for a mode. All, the default case, and Self for an admin user
            // enable everything, and the calendar pickers follow IsCalendar. All_ReadOnly disables
            // everything. Self for a non-admin user leaves only attached documents, status,
            // inactive and attach-file enabled.
            switch (actionUpdateMode)
            {
                case ActionUpdateMode.All:
                    IsAttachedDocumentsEnabled = true;
                    IsActionTypeEnabled = true;
                    IsActionStatusEnabled = true;
                    IsAssignToEnabled = true;
                    IsCommentEnabled = true;
                    // This setter re-validates part way through. In the read-only case the
                    // explicit IsValidActionSave = false that follows wins over that run.
                    IsDueDateEnabled = true;
                    IsNotifyOnSalesDocumentsEnabled = true;
                    IsInactiveEnabled = true;
                    IsAttachFileEnabled = true;
                    IsCalendarEnabled = true;
                    if (IsCalendar)
                    {
                        IsCalendarStartTimeEnabled = true;
                        IsCalendarEndTimeEnabled = true;
                    }
                    else
                    {
                        IsCalendarStartTimeEnabled = false;
                        IsCalendarEndTimeEnabled = false;
                    }
                    break;
                // Also forces the save flag off, because disabled controls could otherwise leave a
                // stale true value from earlier validation.
                case ActionUpdateMode.All_ReadOnly:
                    IsAttachedDocumentsEnabled = false;
                    IsActionTypeEnabled = false;
                    IsActionStatusEnabled = false;
                    IsAssignToEnabled = false;
                    IsCommentEnabled = false;
                    IsDueDateEnabled = false;
                    IsValidActionSave = false;
                    IsNotifyOnSalesDocumentsEnabled = false;
                    IsInactiveEnabled = false;
                    IsAttachFileEnabled = false;
                    IsCalendarEnabled = false;
                    IsCalendarStartTimeEnabled = false;
                    IsCalendarEndTimeEnabled = false;
                    break;
                case ActionUpdateMode.Self:
                    // Admin users in Self mode get the same flags as All; the break skips the
                    // restricted settings below.
                    if (CommonProperties.PL_oCurrentUser.IsAdmin)
                    {
                        IsAttachedDocumentsEnabled = true;
                        IsActionTypeEnabled = true;
                        IsActionStatusEnabled = true;
                        IsAssignToEnabled = true;
                        IsCommentEnabled = true;
                        IsDueDateEnabled = true;
                        IsNotifyOnSalesDocumentsEnabled = true;
                        IsInactiveEnabled = true;
                        IsAttachFileEnabled = true;
                        IsCalendarEnabled = true;
                        if (IsCalendar)
                        {
                            IsCalendarStartTimeEnabled = true;
                            IsCalendarEndTimeEnabled = true;
                        }
                        else
                        {
                            IsCalendarStartTimeEnabled = false;
                            IsCalendarEndTimeEnabled = false;
                        }
                        break;
                    }
                    IsAttachedDocumentsEnabled = true;
                    IsActionTypeEnabled = false;
                    IsActionStatusEnabled = true;
                    IsAssignToEnabled = false;
                    IsCommentEnabled = false;
                    IsDueDateEnabled = false;
                    IsNotifyOnSalesDocumentsEnabled = false;
                    IsInactiveEnabled = false;
                    IsAttachFileEnabled = false;
                    // Final values for a non-admin user in Self mode: inactive and attach-file
                    // enabled, calendar and its pickers disabled.
                    IsInactiveEnabled = true;
                    IsAttachFileEnabled = true;
                    IsCalendarEnabled = false;
                    IsCalendarStartTimeEnabled = false;
                    IsCalendarEndTimeEnabled = false;
                    break;
                default:
                    IsAttachedDocumentsEnabled = true;
                    IsActionTypeEnabled = true;
                    IsActionStatusEnabled = true;
                    IsAssignToEnabled = true;
                    IsCommentEnabled = true;
                    IsDueDateEnabled = true;
                    IsNotifyOnSalesDocumentsEnabled = true;
                    IsInactiveEnabled = true;
                    IsAttachFileEnabled = true;
                    IsCalendarEnabled = true;
                    if (IsCalendar)
                    {
                        IsCalendarStartTimeEnabled = true;
                        IsCalendarEndTimeEnabled = true;

                    }
                    else
                    {
                        IsCalendarStartTimeEnabled = false;
                        IsCalendarEndTimeEnabled = false;
                    }
                    break;
            }
          
            
        }
        /// <summary>
        /// open file browser
        /// </summary>
        private void OpenFileBrowserClick()
        {
            // Raises the attachment event only when the host has subscribed; file selection itself
            // happens outside this class.
            if (EventOpenAttchmentDailog != null)
            {
                EventOpenAttchmentDailog();
            }
        }
        /// <summary>
        /// OkButton Validation
        /// </summary>
        public void OkButtonValidation()
        {
            // Saving needs a non-empty comment, a type and a status with non-blank names, an
            // assignee, and no pending reopen. On top of that, an e-mail type needs EmailID.
            // Example: e-mail type, comment, status and assignee all set but EmailID empty gives
            // false; entering an address gives true.
            try
            {
                if (!string.IsNullOrEmpty(ActionComment)
                    && SelectedActionTypeEntity != null
                    && SelectedActivityActionStatus != null
                    && !string.IsNullOrWhiteSpace(SelectedActionTypeEntity.ActionType)
                    && !string.IsNullOrWhiteSpace(SelectedActivityActionStatus.StatusType)
                    && !string.IsNullOrWhiteSpace(SelectedAssignTo)
                    && (IsReopenActionEnabled == false))
                {
                    if ((SelectedActivityActionStatus != null)
                        && (SelectedActionTypeEntity.IsEmailAction && string.IsNullOrWhiteSpace(EmailID)))
                    {
                        IsValidActionSave = false;
                    }
                    else
                    {
                        IsValidActionSave = true;
                    }


                }
                else
                {

                    IsValidActionSave = false;
                }
                // The markers are computed apart from the save flag, so each empty field shows its
                // own marker.
                IsRequiredAssignToVisible = string.IsNullOrWhiteSpace(SelectedAssignTo) ? true : false;
                IsRequiredCommentVisible = string.IsNullOrWhiteSpace(ActionComment) ? true : false;
                IsRequiredActionStatusVisible = (SelectedActivityActionStatus == null) || (string.IsNullOrWhiteSpace(SelectedActivityActionStatus.StatusType)) ? true : false;
                IsRequiredActionTypeVisible = (SelectedActionTypeEntity == null) || (string.IsNullOrWhiteSpace(SelectedActionTypeEntity.ActionType)) ? true : false;
                // The e-mail marker appears only for a named type flagged as an e-mail action
                // whose address is blank.
                IsRequiredEmailVisible = (SelectedActionTypeEntity != null) && (!string.IsNullOrWhiteSpace(SelectedActionTypeEntity.ActionType)) && (SelectedActionTypeEntity.IsEmailAction) && (string.IsNullOrWhiteSpace(EmailID))? true : false;

            }
            catch (Exception ex)
            {
                // Errors are shown in a dialog and leave the flags as far as they were set.
                ErrorDialog.ShowDialog(ex);
            }


        }
        /// <summary>
        /// Add Actions
        /// </summary>
        private async void SaveActionsClick()
		{
			try
			{
                    // Builds a fresh entity from the form fields instead of changing the loaded
                    // one, and does not persist it. After the close event the host can read it
                    // through SelectedCRMActivityActionEntity.
                    ActivityActionIDCount = ActivityActionIDCount + 1;
                    SelectedCRMActivityActionEntity = new CRMActivityActionEntity();
                    SelectedCRMActivityActionEntity.ActionDescription = ActionComment;

                SelectedCRMActivityActionEntity.ActionStatus = SelectedActivityActionStatus.StatusType;
                SelectedCRMActivityActionEntity.ActionType = SelectedActionTypeEntity.ActionType;
                SelectedCRMActivityActionEntity.AssignTo = SelectedAssignTo;
                // A new action records its creation time and user; UpdateDate and UpdatedUser are
                // left unset here.
                SelectedCRMActivityActionEntity.CreatedDate = DateTime.Now;
                SelectedCRMActivityActionEntity.CreatedUser = CommonProperties.PL_oCurrentUser.UserName;
                SelectedCRMActivityActionEntity.DueDate = DueDate;
                // The entity receives a reference to the same FileList collection the form uses,
                // not a copy.
                SelectedCRMActivityActionEntity.FileList = FileList;
                SelectedCRMActivityActionEntity.IsInactive = IsInactive;
                SelectedCRMActivityActionEntity.EmailId = string.IsNullOrWhiteSpace(EmailID) ? string.Empty : EmailID;
                SelectedCRMActivityActionEntity.CRMActionUpdateFlag = (int)CRMActionUpdate;
                SelectedCRMActivityActionEntity.IsNotifyOnSalesDocuments = IsNotifyOnSalesDocuments;
                SelectedCRMActivityActionEntity.IsActionReopened = IsActionReopened;
                SelectedCRMActivityActionEntity.ActionReopenedUserName = ActionReopenedUserName;
                SelectedCRMActivityActionEntity.SignText = string.IsNullOrWhiteSpace(SignText) ? string.Empty : SignText;
                SelectedCRMActivityActionEntity.IsCalendar = IsCalendar;
                // Calendar times are stored only for calendar actions, and then both must be
                // non-null; otherwise .Value throws and the error dialog shows. The IsCalendar
                // setter fills both times with now.
                if (IsCalendar)
                {
                    SelectedCRMActivityActionEntity.StartTime = StartTime.Value;
                    SelectedCRMActivityActionEntity.EndTime = EndTime.Value;
                }
                // The form is cleared before the host is told to close. ClearForm leaves
                // SelectedCRMActivityActionEntity, FileList and SignText untouched.
                ClearForm();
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

        /// <summary>
        /// Update Actions
        /// </summary>
        private async void UpdateActionsClick()
        {
            try
            {
                // Writes into the loaded entity in place. ActionComment must be non-null here, and
                // OkButtonValidation only allows saving when it is non-empty; the trimmed text is
                // what gets stored.
                SelectedCRMActivityActionEntity.ActionDescription = ActionComment.Trim();
                SelectedCRMActivityActionEntity.ActionStatus = SelectedActivityActionStatus.StatusType;
                SelectedCRMActivityActionEntity.ActionType = SelectedActionTypeEntity.ActionType;
                SelectedCRMActivityActionEntity.AssignTo = SelectedAssignTo;
                // Updates record the change time and user and leave the created values as they
                // are; the notification mails still read CreatedDate.
                SelectedCRMActivityActionEntity.UpdateDate = DateTime.Now;
                SelectedCRMActivityActionEntity.UpdatedUser = CommonProperties.PL_oCurrentUser.UserName;
                SelectedCRMActivityActionEntity.DueDate = DueDate;
                SelectedCRMActivityActionEntity.FileList = FileList;
                SelectedCRMActivityActionEntity.IsInactive = IsInactive;
                SelectedCRMActivityActionEntity.EmailId = string.IsNullOrWhiteSpace(EmailID) ? string.Empty : EmailID;
                SelectedCRMActivityActionEntity.IsNotifyOnSalesDocuments = IsNotifyOnSalesDocuments;
                SelectedCRMActivityActionEntity.IsActionReopened = IsActionReopened;
                SelectedCRMActivityActionEntity.ActionReopenedUserName = ActionReopenedUserName;
                SelectedCRMActivityActionEntity.SignText = string.IsNullOrWhiteSpace(SignText) ? string.Empty : SignText;
                SelectedCRMActivityActionEntity.IsCalendar = IsCalendar;
                if (IsCalendar)
                {
                    SelectedCRMActivityActionEntity.StartTime = StartTime.Value;
                    SelectedCRMActivityActionEntity.EndTime = EndTime.Value;
                }
                // Persists only when IsUpdateDbMode is set. The await makes sure the database
                // update has finished before any mail is composed.
                if (IsUpdateDbMode)
				{
					await _cRMActivityDB.UpdateCRMActivityActionData(SelectedCRMActivityActionEntity);
                    // An unchanged assignee (AssignTo equal to AssignToold, as carried by the
                    // entity) sends an update mail, while a new assignee sends an assignment mail.
                    if (SelectedCRMActivityActionEntity.AssignTo == SelectedCRMActivityActionEntity.AssignToold)
                    {
                        // SendMail is async void and is not awaited, so the form clears and closes
                        // while the mail may still be running.
                        SendMail(CRMNotificationEnums.Actionupdate,null, SelectedCRMActivityActionEntity);
                    }
                    else
                    {
                        SendMail(CRMNotificationEnums.ActionAssign,null, SelectedCRMActivityActionEntity);
                    }

				}
                // The form is cleared and closed whether or not the database was touched. Only
                // this update path also raises the calendar reload event.
                ClearForm();
                if (eventCloseAddForm != null)
                {
                    eventCloseAddForm();
                }
                if (eventLoadCalendarData != null)
                {
                    eventLoadCalendarData();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Get CRM Notification Details
        /// </summary>
        private async void GetCRMNotificationDetials()
        {
            try
            {
                // Takes the first notification settings row; with no rows, a blank entity is used
                // instead.
                var crmnotification = new ObservableCollection<CRMNotificationEntiry>(await _cRMActivityDB.GetAllCRMNotificationFieldLists());
                if (crmnotification != null && crmnotification.Count > 0)
                {
                    CRMNotificationEnt = crmnotification.First();
                }
                else
                {
                    CRMNotificationEnt = new CRMNotificationEntiry();
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Send Mail
        /// </summary>
        /// <param name="cRMNotificationenm"></param>
        private async void SendMail(CRMNotificationEnums cRMNotificationenm, CRMActivityEntity crmActivity = null, CRMActivityActionEntity crmactivityAction = null)
        {
            // Nothing is sent unless notifications are activated in the settings. Each case wraps
            // a stored template in fixed HTML, replaces each *XXX* token with the value on its
            // line, turns CRLF into <br/> and mails the result.
            try
            {
                if (CRMNotificationEnt.IsActivateCRMNotification)
                {
                    var email = new Email();
                    var EmailMessage = string.Empty;
                    const string html1 = "<html> <head> <title></title> </head> <body style='font-family:Calibri; font-size:14'>";
                    const string html2 = "</body></html>";
                    switch (cRMNotificationenm)
                    {
                        case CRMNotificationEnums.Activityadd:
                            if (crmActivity != null)
                            {
                                EmailMessage = html1 + CRMNotificationEnt.ActivityNotification + html2;
                                if (!string.IsNullOrWhiteSpace(EmailMessage))
                                {
                                    EmailMessage = EmailMessage.Replace("*AID*", Convert.ToString(crmActivity.ActivityID));
                                    EmailMessage = EmailMessage.Replace("*ANA*", crmActivity.ActivityName);
                                    EmailMessage = EmailMessage.Replace("*AGP*", crmActivity.ActivityGroupName);
                                    EmailMessage = EmailMessage.Replace("*ADS*", crmActivity.ActivityDescription);
                                    EmailMessage = EmailMessage.Replace("*CDT*", crmActivity.ActivityCreatedDate.ToLongDateString());
                                    EmailMessage = EmailMessage.Replace("*OWN*", crmActivity.ActivityCreatedUser);
                                    EmailMessage = EmailMessage.Replace("*AVS*", crmActivity.ActivityStatus);
                                    EmailMessage = EmailMessage.Replace("*MBY*", CommonProperties.PL_oCurrentUser.UserName);
                                    EmailMessage = EmailMessage.Replace("*MDT*", DateTime.Now.ToLongDateString());
                                    EmailMessage = EmailMessage.Replace("*TAN*", crmActivity.CRMActivityActionEntities.Count().ToString());
                                    EmailMessage = EmailMessage.Replace("\r\n", "<br/>");
                                    // The recipient's address is looked up by user name. The mail
                                    // is skipped when no address is found or when the recipient is
                                    // the current user.
                                    var emailID = await _cRMActivityDB.GetUserEmailID(crmActivity.ActivityCreatedUser);
                                    if (!string.IsNullOrWhiteSpace(emailID) && CommonProperties.PL_oCurrentUser.UserName != crmActivity.ActivityCreatedUser)
                                    {
                                        // Attachments are the activity's file list, or an empty
                                        // list when that is null.
                                        email.SendMailHTML(emailID, "CRM Activity: (" + crmActivity.ActivityName + ")", EmailMessage, null, crmActivity.FileList == null ? new List<string>() : crmActivity.FileList.ToList(), "True");
                                    }
                                    // Each action of the activity is mailed through a recursive
                                    // call that passes the activity along, so its name and ID fill
                                    // the action template. Example: an action flagged Create with
                                    // AssignTo A and AssignToold B gets an assignment mail.
                                    // Actions flagged NoChange or Delete send nothing.
                                    foreach (var actionlist in crmActivity.CRMActivityActionEntities)
                                    {
                                        switch ((CRMActionUpdateFlag)actionlist.CRMActionUpdateFlag)
                                        {
                                            case CRMActionUpdateFlag.Create:
                                            case CRMActionUpdateFlag.Close:
                                            case CRMActionUpdateFlag.Reopen:
                                            case CRMActionUpdateFlag.Update:
                                                if(actionlist.AssignTo ==actionlist.AssignToold)
                                                {
                                                    SendMail(CRMNotificationEnums.Actionupdate, crmActivity, actionlist);

                                                }
                                                else
                                                {
                                                    SendMail(CRMNotificationEnums.ActionAssign, crmActivity, actionlist);
                                                }
                                                break;
                                            case CRMActionUpdateFlag.NoChange:
                                                break;
                                            case CRMActionUpdateFlag.Delete:
                                                break;
                                        }
                                    }
                                }
                            }
                            break;
                        // Update mail to the assignee from the ActionNotification template. Apart
                        // from the template, it builds its message the same way as ActionAssign.
                        case CRMNotificationEnums.Actionupdate:
                            if (crmactivityAction != null)
                            {
                                    EmailMessage = html1 + CRMNotificationEnt.ActionNotification + html2;
                                    if (!string.IsNullOrWhiteSpace(EmailMessage))
                                    {
                                        EmailMessage = EmailMessage.Replace("*AND*", crmactivityAction.ActionDescription);
                                        EmailMessage = EmailMessage.Replace("*ATY*", crmactivityAction.ActionType);
                                        EmailMessage = EmailMessage.Replace("*ANS*", crmactivityAction.ActionStatus);
                                        EmailMessage = EmailMessage.Replace("*AGT*", crmactivityAction.AssignTo);
                                        // The activity's name and ID are used when an activity
                                        // with a non-blank name was passed; otherwise the action's
                                        // own name and ID are used.
                                        if (crmActivity != null && !string.IsNullOrWhiteSpace(crmActivity.ActivityName))
                                        {
                                            EmailMessage = EmailMessage.Replace("*ANA*", crmActivity.ActivityName);
                                            EmailMessage = EmailMessage.Replace("*AID*", Convert.ToString(crmActivity.ActivityID));
                                        }
                                        else
                                        {
                                            EmailMessage = EmailMessage.Replace("*ANA*", crmactivityAction.ActivityName);
                                            EmailMessage = EmailMessage.Replace("*AID*", Convert.ToString(crmactivityAction.ActivityID));
                                        }
                                        EmailMessage = EmailMessage.Replace("*DDT*", crmactivityAction.DueDate.ToShortDateString());
                                        // CreatedDate must have a value; a null throws
                                        // InvalidOperationException, which the catch shows in the
                                        // error dialog.
                                        EmailMessage = EmailMessage.Replace("*NCD*", crmactivityAction.CreatedDate.Value.ToLongDateString());
                                        EmailMessage = EmailMessage.Replace("*NCB*", crmactivityAction.CreatedUser);
                                        EmailMessage = EmailMessage.Replace("*NBY*", CommonProperties.PL_oCurrentUser.UserName);
                                        EmailMessage = EmailMessage.Replace("*NDT*", DateTime.Now.ToLongDateString());
                                        EmailMessage = EmailMessage.Replace("\r\n", "<br/>");

                                        var emailID = await _cRMActivityDB.GetUserEmailID(crmactivityAction.AssignTo);
                                        if (!string.IsNullOrWhiteSpace(emailID) && CommonProperties.PL_oCurrentUser.UserName != crmactivityAction.AssignTo)
                                        {

                                            email.SendMailHTML(emailID, "CRM Action: (" + crmactivityAction.ActionType + ")", EmailMessage, null, crmactivityAction.FileList == null ? new List<string>() : crmactivityAction.FileList.ToList(), "True");
                                        }
                                        // When the action carries a contact address, that contact
                                        // also gets the EmailActionNotification mail.
                                        if (!string.IsNullOrWhiteSpace(crmactivityAction.EmailId))
                                        {
                                            SendMail(CRMNotificationEnums.EmailActionNotification, crmActivity, crmactivityAction);
                                        }

                                        // Finally the action's creator is mailed through
                                        // sendActionUpdateMail, which applies its own skip rules.
                                        sendActionUpdateMail(crmactivityAction);
                                    }

                            }
                            break;
                        // Assignment mail to the new assignee, built from the
                        // ActionAssignedNotification template; it triggers the same contact and
                        // creator mails as the update case.
                        case CRMNotificationEnums.ActionAssign:
                            if (crmactivityAction != null)
                            {
                                EmailMessage = html1 + CRMNotificationEnt.ActionAssignedNotification + html2;
                                if (!string.IsNullOrWhiteSpace(EmailMessage))
                                {
                                    EmailMessage = EmailMessage.Replace("*AND*", crmactivityAction.ActionDescription);
                                    EmailMessage = EmailMessage.Replace("*ATY*", crmactivityAction.ActionType);
                                    EmailMessage = EmailMessage.Replace("*ANS*", crmactivityAction.ActionStatus);
                                    EmailMessage = EmailMessage.Replace("*AGT*", crmactivityAction.AssignTo);
                                    if (crmActivity != null && !string.IsNullOrWhiteSpace(crmActivity.ActivityName))
                                    {
                                        EmailMessage = EmailMessage.Replace("*ANA*", crmActivity.ActivityName);
                                        EmailMessage = EmailMessage.Replace("*AID*", Convert.ToString(crmActivity.ActivityID));
                                    }
                                    else
                                    {
                                        EmailMessage = EmailMessage.Replace("*ANA*", crmactivityAction.ActivityName);
                                        EmailMessage = EmailMessage.Replace("*AID*", Convert.ToString(crmactivityAction.ActivityID));
                                    }
                                    EmailMessage = EmailMessage.Replace("*DDT*", crmactivityAction.DueDate.ToShortDateString());
                                    EmailMessage = EmailMessage.Replace("*NCD*", crmactivityAction.CreatedDate.Value.ToLongDateString());
                                    EmailMessage = EmailMessage.Replace("*NCB*", crmactivityAction.CreatedUser);
                                    EmailMessage = EmailMessage.Replace("*NBY*", CommonProperties.PL_oCurrentUser.UserName);
                                    EmailMessage = EmailMessage.Replace("*NDT*", DateTime.Now.ToLongDateString());
                                    EmailMessage = EmailMessage.Replace("\r\n", "<br/>");
                                    var emailID = await _cRMActivityDB.GetUserEmailID(crmactivityAction.AssignTo);
                                    if (!string.IsNullOrWhiteSpace(emailID) && CommonProperties.PL_oCurrentUser.UserName != crmactivityAction.AssignTo)
                                    {
                                        email.SendMailHTML(emailID, "CRM Action: (" + crmactivityAction.ActionType + ")", EmailMessage, null, crmactivityAction.FileList == null ? new List<string>() : crmactivityAction.FileList.ToList(), "True");
                                    }
                                    if (!string.IsNullOrWhiteSpace(crmactivityAction.EmailId))
                                    {
                                        SendMail(CRMNotificationEnums.EmailActionNotification, crmActivity, crmactivityAction);
                                    }

                                    sendActionUpdateMail(crmactivityAction);
                                }
                            }
                            break;
                        // Goes to the action's own EmailId rather than an address looked up by
                        // user name. The action's SignText is appended to the end of the message.
                        case CRMNotificationEnums.EmailActionNotification:
                            if (crmactivityAction != null)
                            {
                                if (!string.IsNullOrWhiteSpace(crmactivityAction.EmailId))
                                {
                                    var EmailMessage1 = html1 + CRMNotificationEnt.EmailActionNotification + html2;
                                    if (!string.IsNullOrWhiteSpace(EmailMessage1))
                                    {
                                        EmailMessage1 = EmailMessage1.Replace("*AND*", crmactivityAction.ActionDescription);
                                        EmailMessage1 = EmailMessage1.Replace("*ATY*", crmactivityAction.ActionType);
                                        EmailMessage1 = EmailMessage1.Replace("*ANS*", crmactivityAction.ActionStatus);
                                        EmailMessage1 = EmailMessage1.Replace("*AGT*", crmactivityAction.AssignTo);
                                        if (crmActivity != null && !string.IsNullOrWhiteSpace(crmActivity.ActivityName))
                                        {
                                            EmailMessage1 = EmailMessage1.Replace("*ANA*", crmActivity.ActivityName);
                                            EmailMessage1 = EmailMessage1.Replace("*AID*", Convert.ToString(crmActivity.ActivityID));
                                        }
                                        else
                                        {
                                            EmailMessage1 = EmailMessage1.Replace("*ANA*", crmactivityAction.ActivityName);
                                            EmailMessage1 = EmailMessage1.Replace("*AID*", Convert.ToString(crmactivityAction.ActivityID));
                                        }
                                        EmailMessage1 = EmailMessage1.Replace("*DDT*", crmactivityAction.DueDate.ToShortDateString());
                                        EmailMessage1 = EmailMessage1.Replace("*NCD*", crmactivityAction.CreatedDate.Value.ToLongDateString());
                                        EmailMessage1 = EmailMessage1.Replace("*NCB*", crmactivityAction.CreatedUser);
                                        EmailMessage1 = EmailMessage1.Replace("*NBY*", CommonProperties.PL_oCurrentUser.UserName);
                                        EmailMessage1 = EmailMessage1.Replace("*NDT*", DateTime.Now.ToLongDateString());
                                        EmailMessage1 = EmailMessage1.Replace("\r\n", "<br/>");
                                        EmailMessage1 = EmailMessage1 + System.Environment.NewLine + crmactivityAction.SignText;
                                        var crmemailID = crmactivityAction.EmailId;
                                        if (!string.IsNullOrWhiteSpace(crmemailID))
                                        {
                                            email.SendMailHTML(crmemailID, "CRM Action: (" + crmactivityAction.ActionType + ")", EmailMessage1, null, crmactivityAction.FileList == null ? new List<string>() : crmactivityAction.FileList.ToList(), "True");


                                        }
                                    }
                                }
                            }
                            break;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }
        /// <summary>
        /// send mail to assignee
        /// </summary>
        private async void sendActionUpdateMail(CRMActivityActionEntity crmactivityAction)
        {
            // Mails the action's creator using the ActionNotification template. It is skipped when
            // notifications are off, the creator is blank or has no address, or the creator is the
            // current user. Name and ID always come from the action itself.
            try
            {
                if (CRMNotificationEnt.IsActivateCRMNotification)
                {
                    var email = new Email();
                    const string html1 = "<html> <head> <title></title> </head> <body style='font-family:Calibri; font-size:14'>";
                    const string html2 = "</body></html>";


                    if (crmactivityAction != null)
                    {
                        var EmailMessage = html1 + CRMNotificationEnt.ActionNotification + html2;
                        if (!string.IsNullOrWhiteSpace(EmailMessage))
                        {
                            EmailMessage = EmailMessage.Replace("*AID*", Convert.ToString(crmactivityAction.ActivityID));
                            EmailMessage = EmailMessage.Replace("*AND*", crmactivityAction.ActionDescription);
                            EmailMessage = EmailMessage.Replace("*ATY*", crmactivityAction.ActionType);
                            EmailMessage = EmailMessage.Replace("*ANS*", crmactivityAction.ActionStatus);
                            EmailMessage = EmailMessage.Replace("*AGT*", crmactivityAction.AssignTo);
                            EmailMessage = EmailMessage.Replace("*ANA*", crmactivityAction.ActivityName);
                            EmailMessage = EmailMessage.Replace("*DDT*", crmactivityAction.DueDate.ToShortDateString());
                            EmailMessage = EmailMessage.Replace("*NCD*", crmactivityAction.CreatedDate.Value.ToLongDateString());
                            EmailMessage = EmailMessage.Replace("*NCB*", crmactivityAction.CreatedUser);
                            EmailMessage = EmailMessage.Replace("*NBY*", CommonProperties.PL_oCurrentUser.UserName);
                            EmailMessage = EmailMessage.Replace("*NDT*", DateTime.Now.ToLongDateString());
                            EmailMessage = EmailMessage.Replace("\r\n", "<br/>");
                            if (!string.IsNullOrWhiteSpace(crmactivityAction.CreatedUser))
                            {
                                var emailID = await _cRMActivityDB.GetUserEmailID(crmactivityAction.CreatedUser);
                                if (!string.IsNullOrWhiteSpace(emailID) && CommonProperties.PL_oCurrentUser.UserName != crmactivityAction.CreatedUser)
                                {

                                    email.SendMailHTML(emailID, "CRM Action: (" + crmactivityAction.ActionType + ")", EmailMessage, null, crmactivityAction.FileList == null ? new List<string>() : crmactivityAction.FileList.ToList(), "True");
                                }
                            }

                            
                        }

                    }

                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }


        /// <summary>
        /// Clear Form
        /// </summary>
        public void ClearForm()
        {
            // Resetting the type also disables and empties the e-mail field through its setter.
            // FileList, FileCount, IsInactive, SignText and SelectedCRMActivityActionEntity are
            // not reset here.
            SelectedActionTypeEntity = new ActionsTypeEntity();
            SelectedActivityActionStatus = new ActivityActionsStatusEntity();
            DueDate = DateTime.Now;
            SelectedAssignTo = string.Empty;
            ActionComment = string.Empty;
            EmailID = string.Empty;
            IsNotifyOnSalesDocuments = false;
            // Setting IsCalendar to false sets both times to now, and the next two lines set them
            // to null. Their final value is therefore null, and the next read of either time
            // clears DateErrorMessage.
            IsCalendar = false;
            StartTime = null;
            EndTime = null;
            ActionReopenedUserName= string.Empty;

        }
        /// <summary>
        /// Close Form
        /// </summary>
        private void CloseAddFormClick()
        {
            try
            {
                // Raises the close event without saving; the host decides what closing means.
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
        /// <summary>
        /// Load SQL Data
        /// </summary>
        private void LoadSQLData()
        {
            // The four loaders are async void and are not awaited, so they may finish in any
            // order; each one replaces only its own property.
            GetActivityActionStatusTypeList();
            GetActionTypeList();
            GetUserList();
            GetCRMNotificationDetials();
        }
      
		/// <summary>
		/// GEt Attched Documents
		/// </summary>
		private async void GetActivityDocuments()
		{
			try
			{
			// Starts from an empty list. Each document's bytes are written to FileBasePath under
			// its bare file name, and that local path is added to the list.
			FileList = new ObservableCollection<string>();
			var documentList = await _cRMActivityDB.GetActivityActionDocuments(SelectedCRMActivityActionEntity.ActivityActionID);
			if(documentList != null)
			{
				foreach(var item in documentList)
				{
					// Only the file name is kept. Example: a stored name of dir\a.pdf is written
					// to FileBasePath plus a.pdf. Two documents with the same name share one path,
					// and the later one overwrites the earlier.
					var fileName = System.IO.Path.GetFileName(item.FileName);
					var filePath = FileBasePath + fileName;
					File.WriteAllBytes(filePath, item.File);
					FileList.Add(filePath);
					// Set by hand because Add does not pass through the FileList setter that
					// normally updates the count.
					FileCount = FileList.Count;
				}
			}
			}
			catch (Exception ex)
			{
				ErrorDialog.ShowDialog(ex);
			}
		}
        /// <summary>
        /// GET User List
        /// </summary>
        private async void GetUserList()
        {
            try
            {
                // A null user result makes the ObservableCollection constructor throw
                // ArgumentNullException, which the catch shows in the error dialog.
                var users = await _cRMActivityDB.GetUserListCRMActivity();
                AssignToUserList = new ObservableCollection<string>(users);
                if (AssignToUserList == null || AssignToUserList.Count <= 0)
                {
                    AssignToUserList = new ObservableCollection<string>();
                }

                // in case no users are found allow the administrator only. Should never happen but in case there's something wrong with the database or permissions.
                if (AssignToUserList != null && AssignToUserList.Count == 0 && (CommonProperties.PL_oCurrentUser.UserName == "Administrator"))
                    AssignToUserList.Add("Administrator");
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// GET Activity  list
        /// </summary>
        private async void GetActivityActionStatusTypeList()
        {
            try
            {
                // Only active statuses are kept. Assigning the list re-runs validation through its
                // setter.
                var activityacttion = await new ActivityActionsStatusDB().GetActivityActionsStatusList();
                ActivityActionStatusEntities = new ObservableCollection<ActivityActionsStatusEntity>(activityacttion.Where(x => x.IsInactive == false));
                // Runs only when the edited entity has a stored status that is not yet selected.
                // It then repeats the constructor's group 3 handling, enabling reopen and making
                // the form read-only, and re-validates.
                if (!string.IsNullOrWhiteSpace(SelectedCRMActivityActionEntity.ActionStatus)
                    && (SelectedActivityActionStatus == null || string.IsNullOrWhiteSpace(SelectedActivityActionStatus.StatusType)))
                {
                    SelectedActivityActionStatus = ActivityActionStatusEntities.FirstOrDefault(x => x.StatusType == SelectedCRMActivityActionEntity.ActionStatus) ?? new ActivityActionsStatusEntity();
                    IsReopenActionEnabled = SelectedActivityActionStatus.StatusGroup == 3;
                    ChangeVisibility(SelectedActivityActionStatus.StatusGroup == 3 ? ActionUpdateMode.All_ReadOnly : _actionUpdateMode);
                    OkButtonValidation();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// GET Action type list
        /// </summary>
        private async void GetActionTypeList()
        {
            try
            {
                // Only active action types are kept. Assigning the list re-runs validation through
                // its setter.
                var actiontypeList = await new ActionsTypeDB().GetActionTypeList();
                ActionTypeEntities = new ObservableCollection<ActionsTypeEntity>(actiontypeList.Where(x => x.IsInactive == false));
                if (!string.IsNullOrWhiteSpace(SelectedCRMActivityActionEntity.ActionType)
                    && (SelectedActionTypeEntity == null || string.IsNullOrWhiteSpace(SelectedActionTypeEntity.ActionType)))
                {
                    // The type setter empties EmailID, so the stored address is saved first and
                    // put back once the matching type is selected.
                    var storedEmailID = EmailID;
                    SelectedActionTypeEntity = ActionTypeEntities.FirstOrDefault(x => x.ActionType == SelectedCRMActivityActionEntity.ActionType) ?? new ActionsTypeEntity();
                    EmailID = storedEmailID;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private async void GetContactDetails()
        {
            try
            {
                // Database contacts come first; the contacts from Outlook's default Contacts
                // folder are appended through COM interop.
                var contactEmailList = new ObservableCollection<ContactsEntity>(await _cRMActivityDB.GetContactDetails());
                try
                {
                    Microsoft.Office.Interop.Outlook.Application objApp = new Microsoft.Office.Interop.Outlook.Application();
                    Microsoft.Office.Interop.Outlook._NameSpace objNamespace = objApp.Session;
                    Microsoft.Office.Interop.Outlook.MAPIFolder contactFolder = objNamespace.GetDefaultFolder(Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderContacts);
                    Microsoft.Office.Interop.Outlook.Items contactItems = contactFolder.Items;
                    // Outlook collections are 1-based, hence the i + 1 index.
                    for (int i = 0; i < contactItems.Count; i++)
                    {
                        Microsoft.Office.Interop.Outlook.ContactItem contactItem = (Microsoft.Office.Interop.Outlook.ContactItem)contactItems[(i + 1)];

                        ContactsEntity cnt = new ContactsEntity();
                        cnt.Name = contactItem.FullName;
                        cnt.EmailID = contactItem.Email1Address;
                        cnt.ContactFrom = "Outlook";
                        contactEmailList.Add(cnt);
                    }
                }
                catch (Exception)
                {

                }
                if (contactEmailList != null && contactEmailList.Count > 0)
                {
                    // Only the addresses are kept; names and sources are dropped, and duplicate or
                    // null addresses stay in the list as they are.
                    ContactEmailEntities = new ObservableCollection<string>(contactEmailList.Select(x => x.EmailID).ToArray());
                }
                else
                {
                    ContactEmailEntities = new ObservableCollection<string>();
                }

            }

            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }



        }


    }
}
