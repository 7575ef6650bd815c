/*
 * Drives the company bulletin screens: it loads the bulletin list and the current user's
 * notifications, filters that list by note text, and backs an add/edit form whose note, date,
 * inactive flag, CRM group and recipients are written through CompanyBulletinsDB.
 * BulletinsEntitiesData holds the last loaded list, and BulletinsEntities is the copy the view
 * shows, rebuilt by SearchClick or GetBulletin. Several setters call OkButtonValidation, and
 * choosing a group through SelectedCRMGroupEntity replaces the recipients with that group's
 * members. Commands route to handlers that raise events for the view to open or close forms, and
 * each successful save, update or delete reloads through GetBulletin. The loading methods are
 * async void, so callers carry on before data arrives, and each handler shows its own exceptions
 * through ErrorDialog.
 */
using DevExpress.Data.Linq;
using DevExpress.Xpf.Grid;
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using Microsoft.Win32;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.CRM;
using Palladium.DataAccess.Repository.Home;
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;

namespace Palladium.ViewModels.Home
{
    /// <summary>
    /// One instance holds both the list state and the form state, so opening the form in either
    /// mode overwrites the form fields in place.
    /// </summary>
    public class CompanyBulletinsViewModel : BaseViewModel
    {
        /// <summary>
        /// Created once in the constructor and used for every bulletin, recipient and user query;
        /// group lists come from a separate ActivityGroupDB made per call in GetData.
        /// </summary>
        CompanyBulletinsDB _companyBulletinsDB;

        #region Properttie

        /// <summary>
        /// Filled by GetUserData with the bulletin's notification rows whose IsRead is true;
        /// UnreadUserList gets those with IsRead false, and both are emptied when a new-bulletin
        /// form opens.
        /// </summary>
        private ObservableCollection<CompanyBulletinsNotificationsEntity> _readUserList;
        public ObservableCollection<CompanyBulletinsNotificationsEntity> ReadUserList
        {
            get => _readUserList;
            set
            {
                _readUserList = value;
                RaisePropertyChanged(() => ReadUserList);
            }
        }

        private ObservableCollection<CompanyBulletinsNotificationsEntity> _unreadUserList;
        public ObservableCollection<CompanyBulletinsNotificationsEntity> UnreadUserList
        {
            get => _unreadUserList;
            set
            {
                _unreadUserList = value;
                RaisePropertyChanged(() => UnreadUserList);
            }
        }


        /// <summary>
        /// The list the view shows; SearchClick replaces it with a filtered copy of
        /// BulletinsEntitiesData, and GetBulletin resets it to the full list whatever SearchText
        /// holds.
        /// </summary>
        private ObservableCollection<CompanyBulletinsEntity> _bulletinsEntities;
        public ObservableCollection<CompanyBulletinsEntity> BulletinsEntities
        {
            get => _bulletinsEntities;
            set
            {
                _bulletinsEntities = value;
                RaisePropertyChanged(() => BulletinsEntities);
            }
        }

        /// <summary>
        /// Bulletins addressed to the current user, loaded by GetBulletin through
        /// GetNotificationListByUser.
        /// </summary>
        private ObservableCollection<CompanyBulletinsEntity> _bulletinsNotificationEntities;
        public ObservableCollection<CompanyBulletinsEntity> BulletinsNotificationEntities
        {
            get => _bulletinsNotificationEntities;
            set
            {
                _bulletinsNotificationEntities = value;
                RaisePropertyChanged(() => BulletinsNotificationEntities);
            }
        }

        /// <summary>
        /// Unfiltered result of the last GetBulletinList call, kept so a search can be re-run or
        /// cleared without another query.
        /// </summary>
        private ObservableCollection<CompanyBulletinsEntity> _bulletinsEntitiesData;
        public ObservableCollection<CompanyBulletinsEntity> BulletinsEntitiesData
        {
            get => _bulletinsEntitiesData;
            set
            {
                _bulletinsEntitiesData = value;
                RaisePropertyChanged(() => BulletinsEntitiesData);
            }
        }

        /// <summary>
        /// Groups available to the current user, with inactive ones already dropped by GetData.
        /// </summary>
        private ObservableCollection<ActivityGroupEntity> _cRMGroupEntities;
        public ObservableCollection<ActivityGroupEntity> CRMGroupEntities
        {
            get => _cRMGroupEntities;
            set
            {
                _cRMGroupEntities = value;
                RaisePropertyChanged(() => CRMGroupEntities);
            }
        }

        /// <summary>
        /// The whole GetUserList result, the pool that recipients are picked from.
        /// </summary>
        public ObservableCollection<UserEntity> _userEntities;
        public ObservableCollection<UserEntity> UserEntities
        {
            get => _userEntities;
            set
            {
                _userEntities = value;
                RaisePropertyChanged(() => UserEntities);
            }
        }

        /// <summary>
        /// Recipients of the bulletin in the form; Save and Update turn each item into a
        /// CompanyBulletinsUserEntity through ToString. Each assignment re-runs validation.
        /// </summary>
        public List<object> _selecteduserEntities;
        public List<object> SelecteduserEntities
        {
            get => _selecteduserEntities;
            set
            {
                _selecteduserEntities = value;
                RaisePropertyChanged(() => SelecteduserEntities);
                OkButtonValidation();
            }
        }
        /// <summary>
        /// Setting the group here replaces the recipients with the group's members and then
        /// validates; SelectCRMGroupUser is not awaited, so this validation sees the old recipients
        /// and runs again once the member list is assigned.
        /// </summary>
        private ActivityGroupEntity _selectedCRMGroupEntity;
        public ActivityGroupEntity SelectedCRMGroupEntity
        {
            get => _selectedCRMGroupEntity;
            set
            {
                _selectedCRMGroupEntity = value;
                RaisePropertyChanged(() => SelectedCRMGroupEntity);
                SelectCRMGroupUser();
                OkButtonValidation();
            }
        }


        /// <summary>
        /// The row picked in the list; its BulletinId is the key that Update and Delete act on, and
        /// edit mode copies its fields into the form.
        /// </summary>
        private CompanyBulletinsEntity _selectedBulletinsEntity;
        public CompanyBulletinsEntity SelectedBulletinsEntity
        {
            get => _selectedBulletinsEntity;
            set
            {
                _selectedBulletinsEntity = value;
                RaisePropertyChanged(() => SelectedBulletinsEntity);
                OkButtonValidation();
            }
        }

        private CompanyBulletinsEntity _selectedBulletinsNotificationEntity;
        public CompanyBulletinsEntity SelectedBulletinsNotificationEntity
        {
            get => _selectedBulletinsNotificationEntity;
            set
            {
                _selectedBulletinsNotificationEntity = value;
                RaisePropertyChanged(() => SelectedBulletinsNotificationEntity);
                OkButtonValidation();
            }
        }

        /// <summary>
        /// Set only by OkButtonValidation; true while the note is non-empty and at least one
        /// recipient is selected.
        /// </summary>
        private bool _isValidSave;
        public bool IsValidSave
        {
            get => _isValidSave;
            set
            {
                _isValidSave = value;
                RaisePropertyChanged(() => IsValidSave);
            }
        }

        /// <summary>
        /// Passed as the first argument to GetBulletinList; FilterClick flips it and reloads.
        /// </summary>
        private bool _isInactiveShow;
        public bool IsInactiveShow
        {
            get => _isInactiveShow;
            set
            {
                _isInactiveShow = value;
                RaisePropertyChanged(() => IsInactiveShow);
            }
        }

        private bool _isInactive;
        public bool IsInactive
        {
            get => _isInactive;
            set
            {
                _isInactive = value;
                RaisePropertyChanged(() => IsInactive);
                OkButtonValidation();
            }
        }
        private DateTime _bulletinDate;
        public DateTime BulletinDate
        {
            get => _bulletinDate;
            set
            {
                _bulletinDate = value;
                RaisePropertyChanged(() => BulletinDate);
            }
        }
        /// <summary>
        /// The current user's name for a new bulletin, or the bulletin's CreatedUser in edit mode.
        /// Save writes it into CreatedUser, OwnerName and UpdatedUser, and Update into OwnerName
        /// and UpdatedUser.
        /// </summary>
        private string _createdBy;
        public string CreatedBy
        {
            get => _createdBy;
            set
            {
                _createdBy = value;
                RaisePropertyChanged(() => CreatedBy);
            }
        }

        private string _bulletinNote;
        public string BulletinNote
        {
            get => _bulletinNote;
            set
            {
                _bulletinNote = value;
                RaisePropertyChanged(() => BulletinNote);
                OkButtonValidation();
            }
        }

        /// <summary>
        /// Each change re-filters at once through SearchClick, so filtering does not wait for
        /// SearchCommand.
        /// </summary>
        private string _searchText;
        public string SearchText
        {
            get => _searchText;
            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
                SearchClick();
            }
        }

        /// <summary>
        /// IsRequiredNoteVisible and IsRequiredUsersVisible are recomputed by OkButtonValidation on
        /// every validated change.
        /// </summary>
        private bool _isRequiredNoteVisible;
        public bool IsRequiredNoteVisible
        {
            get => _isRequiredNoteVisible;
            set
            {
                _isRequiredNoteVisible = value;
                RaisePropertyChanged(() => IsRequiredNoteVisible);
            }
        }

        private bool _isRequiredUsersVisible;
        public bool IsRequiredUsersVisible
        {
            get => _isRequiredUsersVisible;
            set
            {
                _isRequiredUsersVisible = value;
                RaisePropertyChanged(() => IsRequiredUsersVisible);
            }
        }

        private bool _isRequiredGroupVisible;
        public bool IsRequiredGroupVisible
        {
            get => _isRequiredGroupVisible;
            set
            {
                _isRequiredGroupVisible = value;
                RaisePropertyChanged(() => IsRequiredGroupVisible);
            }
        }

        #endregion

        #region Command

        /// <summary>
        /// Raised with false for a new bulletin and true for an edit, after the form fields have
        /// been filled.
        /// </summary>
        public delegate void dlgtOpenAddForm(bool isEdit);
        public event dlgtOpenAddForm eventOpenAddFormBulletins;
        public RelayCommand<bool> OpenAddFormBulletinsCommand { get; set; }


        /// <summary>
        /// Raised with no arguments; GetBulletin runs once its handlers have returned.
        /// </summary>
        public delegate void dlgtOpenAddBulletinNotificationForm();
        public event dlgtOpenAddBulletinNotificationForm eventOpenAddFormBulletinsNotification;
        public RelayCommand OpenAddFormBulletinsNotificationCommand { get; set; }

        
        public RelayCommand DeleteLineCommand { get; set; }
        public RelayCommand FilterCommand { get; set; }
        public RelayCommand SaveCommand { get; set; }
        public RelayCommand UpdateCommand { get; set; }


        /// <summary>
        /// Raised after a successful save or update and by CloseAddFormCommand; the form fields are
        /// left as they are on close.
        /// </summary>
        public delegate void dlgtCloseAddForm();
        public event dlgtCloseAddForm eventCloseAddForm;
        public RelayCommand CloseAddFormCommand { get; set; }
        public RelayCommand SearchCommand { get; set; }

        #endregion


        #region ctor

        public CompanyBulletinsViewModel()
        {
            try
            {
                _companyBulletinsDB = new CompanyBulletinsDB();
               
                // Setters run as these are assigned: setting SelectedBulletinsNotificationEntity
                // and SelectedBulletinsEntity validates while SelecteduserEntities is still null,
                // which OkButtonValidation checks for.
                BulletinsEntities = new ObservableCollection<CompanyBulletinsEntity>();
                BulletinsNotificationEntities = new ObservableCollection<CompanyBulletinsEntity>();
                SelectedBulletinsNotificationEntity = new CompanyBulletinsEntity();
                BulletinsEntitiesData = new ObservableCollection<CompanyBulletinsEntity>();
                CRMGroupEntities = new ObservableCollection<ActivityGroupEntity>();
                SelectedBulletinsEntity = new CompanyBulletinsEntity();
                UserEntities = new ObservableCollection<UserEntity>();
                SelecteduserEntities = new List<object>();
                ReadUserList = new ObservableCollection<CompanyBulletinsNotificationsEntity>();
                UnreadUserList = new ObservableCollection<CompanyBulletinsNotificationsEntity>();
                // Goes through the setter, so SelectCRMGroupUser runs; it queries members only if
                // ActivityGroupName is non-blank.
                SelectedCRMGroupEntity = new ActivityGroupEntity();

                SaveCommand = new RelayCommand(SaveButtonClick);
                UpdateCommand = new RelayCommand(UpdateButtonClick);

                // CommonProperties.PL_oCurrentUser must already be set, or this throws and the
                // catch shows ErrorDialog with the remaining setup, commands included, skipped.
                CreatedBy = CommonProperties.PL_oCurrentUser.UserName;
                BulletinDate = DateTime.Now;

                OpenAddFormBulletinsCommand = new RelayCommand<bool>(OpenAddFormBulletinsClick);
                OpenAddFormBulletinsNotificationCommand = new RelayCommand(OpenAddFormBulletinsNotificationClick);
                DeleteLineCommand = new RelayCommand(DeleteLineClick);
                FilterCommand = new RelayCommand(FilterClick);
                CloseAddFormCommand = new RelayCommand(CloseAddFormClick);
                SearchCommand = new RelayCommand(SearchClick);

                // The list starts with inactive bulletins hidden; GetBulletin is not awaited, so
                // the constructor returns before the lists are filled.
                IsInactiveShow = false;
                GetBulletin();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }

        #endregion

        private void OpenAddFormBulletinsNotificationClick()
        {
            try
            {
                eventOpenAddFormBulletinsNotification?.Invoke();
                // The reload starts once the event handlers have returned.
                GetBulletin();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void SearchClick()
        {
            try
            {
                // Case-insensitive substring match on BulletinNote: SearchText "meet" keeps a note
                // "Team Meeting" because both are lowered first. A blank SearchText restores the
                // full list, and when BulletinsEntitiesData is null or empty neither branch runs
                // and BulletinsEntities stays as it is.
                if (BulletinsEntitiesData != null && BulletinsEntitiesData.Count > 0 && !string.IsNullOrEmpty(SearchText))
                {
                    BulletinsEntities = new ObservableCollection<CompanyBulletinsEntity>(BulletinsEntitiesData.Where(a => a.BulletinNote.ToLower().Contains(this.SearchText.ToLower())));
                }
                else if (BulletinsEntitiesData != null && BulletinsEntitiesData.Count > 0 && string.IsNullOrEmpty(SearchText))
                {
                    BulletinsEntities = new ObservableCollection<CompanyBulletinsEntity>(BulletinsEntitiesData);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void CloseAddFormClick()
        {
            try
            {
                eventCloseAddForm?.Invoke();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        public void OkButtonValidation()
        {
            try
            {
                // Note "Staff meeting" with one selected user gives true; the same note with an
                // empty list, or an empty note, gives false. The null check matters because
                // setters call this during construction.
                if (!string.IsNullOrEmpty(BulletinNote) && SelecteduserEntities != null && SelecteduserEntities.Count() > 0)
                {
                    IsValidSave = true;
                }
                else
                {
                    IsValidSave = false;
                }
                // The note flag uses IsNullOrWhiteSpace, so a note of only spaces still shows it.
                IsRequiredNoteVisible = string.IsNullOrWhiteSpace(BulletinNote) ? true : false;
                IsRequiredUsersVisible = SelecteduserEntities != null && SelecteduserEntities.Count() > 0 ? false : true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }

        }

        /// <summary>
        /// Builds a new entity from the current form values, keyed by
        /// SelectedBulletinsEntity.BulletinId, and sends the full recipient list each time.
        /// </summary>
        private async void UpdateButtonClick()
        {
            try
            {
                CompanyBulletinsEntity _companyBulletinsEntity = new CompanyBulletinsEntity();
                _companyBulletinsEntity.BulletinId = SelectedBulletinsEntity.BulletinId;
                _companyBulletinsEntity.BulletinDate = BulletinDate;
                _companyBulletinsEntity.OwnerName = CreatedBy;
                _companyBulletinsEntity.BulletinNote = BulletinNote;
                _companyBulletinsEntity.UpdatedUser = CreatedBy;
                _companyBulletinsEntity.UpdatedDate = DateTime.Now;
                _companyBulletinsEntity.IsInactive = IsInactive;
                // An unset or blank group is stored as an empty string.
                _companyBulletinsEntity.CRMGroup = SelectedCRMGroupEntity != null && !string.IsNullOrWhiteSpace(SelectedCRMGroupEntity.ActivityGroupName) ? SelectedCRMGroupEntity.ActivityGroupName : "";
                _companyBulletinsEntity.CompanyBulletinUser = new ObservableCollection<CompanyBulletinsUserEntity>() { };

                // Each selected item becomes one recipient row through ToString; GetUserData and
                // SelectCRMGroupUser fill the list with user-name strings, which pass through
                // unchanged.
                for (int i = 0; i < SelecteduserEntities.Count; i++)
                {
                    CompanyBulletinsUserEntity _companyBulletinsUserEntity = new CompanyBulletinsUserEntity();
                    _companyBulletinsUserEntity.UserName = SelecteduserEntities[i].ToString();
                    _companyBulletinsEntity.CompanyBulletinUser.Add(_companyBulletinsUserEntity);

                }

                // The reload and the close event follow only a successful update, and the close
                // event fires without waiting for the reload; on failure the form stays open and
                // ErrorDialog shows the exception.
                await _companyBulletinsDB.UpdateBulletin(_companyBulletinsEntity);
                GetBulletin();
                eventCloseAddForm?.Invoke();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Same shape as UpdateButtonClick but with no BulletinId and with CreatedDate and
        /// CreatedUser set.
        /// </summary>
        private async void SaveButtonClick()
        {
            try
            {
                CompanyBulletinsEntity _companyBulletinsEntity = new CompanyBulletinsEntity();
                _companyBulletinsEntity.BulletinDate = BulletinDate;
                _companyBulletinsEntity.CreatedDate = DateTime.Now;
                _companyBulletinsEntity.CreatedUser = CreatedBy;
                _companyBulletinsEntity.OwnerName = CreatedBy;
                _companyBulletinsEntity.BulletinNote = BulletinNote;
                _companyBulletinsEntity.UpdatedUser = CreatedBy;
                _companyBulletinsEntity.UpdatedDate = DateTime.Now;
                _companyBulletinsEntity.IsInactive = IsInactive;
                _companyBulletinsEntity.CRMGroup = SelectedCRMGroupEntity != null && !string.IsNullOrWhiteSpace(SelectedCRMGroupEntity.ActivityGroupName) ? SelectedCRMGroupEntity.ActivityGroupName : "";
                _companyBulletinsEntity.CompanyBulletinUser = new ObservableCollection<CompanyBulletinsUserEntity>() { };


                for (int i = 0; i < SelecteduserEntities.Count; i++)
                {
                    CompanyBulletinsUserEntity _companyBulletinsUserEntity = new CompanyBulletinsUserEntity();
                    _companyBulletinsUserEntity.UserName = SelecteduserEntities[i].ToString();
                    _companyBulletinsEntity.CompanyBulletinUser.Add(_companyBulletinsUserEntity);
                }

                // As with update, the form closes only after SaveBulletin succeeds, and
                // GetBulletin is not awaited before the close event.
                await _companyBulletinsDB.SaveBulletin(_companyBulletinsEntity);
                GetBulletin();
                eventCloseAddForm?.Invoke();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        /// <summary>
        /// Each call flips IsInactiveShow, e.g. false to true, then reloads so GetBulletinList
        /// receives the new value.
        /// </summary>
        private void FilterClick()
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
                GetBulletin();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Deletes the row in SelectedBulletinsEntity with no confirmation step here, and reloads
        /// only once the delete has completed.
        /// </summary>
        private async void DeleteLineClick()
        {
            try
            {
                await _companyBulletinsDB.DeleteBulletin(SelectedBulletinsEntity.BulletinId);
                GetBulletin();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// With isEdit true the selected bulletin is copied into the form and its recipients and
        /// read state are loaded; with false every form field is reset. Both branches refresh
        /// groups and users through GetData, which is not awaited. An edit with no selected row
        /// does nothing and raises no event.
        /// </summary>
        private void OpenAddFormBulletinsClick(bool isEdit)
        {
            try
            {

                if (isEdit)
                {
                    if (SelectedBulletinsEntity != null)
                    {
                        GetData();
                        // These setters validate as they go; the validation run by BulletinNote
                        // sees the previous recipient list until GetUserData assigns the stored
                        // one.
                        CreatedBy = SelectedBulletinsEntity.CreatedUser;
                        BulletinDate = SelectedBulletinsEntity.BulletinDate;
                        BulletinNote = SelectedBulletinsEntity.BulletinNote;
                        IsInactive = SelectedBulletinsEntity.IsInactive;

                        // Matching is by exact name against CRMGroupEntities; a stored name not
                        // found there, such as a group dropped by GetData's inactive filter, gets
                        // a new entity carrying that name.
                        if (CRMGroupEntities.Where(x => x.ActivityGroupName == SelectedBulletinsEntity.CRMGroup).ToList().Count() > 0)
                        {
                            // Field write, as in the other branch, so the setter's member lookup
                            // and validation are skipped here too.
                            _selectedCRMGroupEntity = CRMGroupEntities.Where(x => x.ActivityGroupName == SelectedBulletinsEntity.CRMGroup).ToList().First();
                            RaisePropertyChanged(() => SelectedCRMGroupEntity);

                        }
                        else
                        {
                            // The group is assigned through the field, so no member lookup runs
                            // and the stored recipients loaded by GetUserData below decide the
                            // selection.
                            _selectedCRMGroupEntity = new ActivityGroupEntity
                            {

                                ActivityGroupName = SelectedBulletinsEntity.CRMGroup,
                                ActivityGroupDescription = SelectedBulletinsEntity.CRMGroup
                            };
                            RaisePropertyChanged(() => SelectedCRMGroupEntity);
                        }
                        // Not awaited, so the form event below can fire before the recipients and
                        // read lists arrive.
                        GetUserData(SelectedBulletinsEntity.BulletinId);
                        eventOpenAddFormBulletins?.Invoke(isEdit);
                    }

                }
                else
                {
                    GetData();
                    ReadUserList = new ObservableCollection<CompanyBulletinsNotificationsEntity>();
                    UnreadUserList = new ObservableCollection<CompanyBulletinsNotificationsEntity>();
                    // Goes through the setter with a blank name, so SelectCRMGroupUser makes no
                    // query; the recipients are then cleared explicitly.
                    SelectedCRMGroupEntity = new ActivityGroupEntity
                    {
                        ActivityGroupName = "",
                        ActivityGroupDescription = "",
                    };
                    SelecteduserEntities = new List<object>();
                    BulletinDate = DateTime.Now;
                    // An empty note makes validation set IsValidSave false and show the
                    // required-note flag on a fresh form.
                    BulletinNote = string.Empty;
                    CreatedBy = CommonProperties.PL_oCurrentUser.UserName;
                    IsInactive = false;
                    eventOpenAddFormBulletins?.Invoke(isEdit);
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Stored recipients become SelecteduserEntities as user names, then the bulletin's
        /// notification rows are split by IsRead into the read and unread lists; the second query
        /// starts only after the first completes.
        /// </summary>
        private async void GetUserData(long bulletinId)
        {
            try
            {
                ObservableCollection<UserEntity> _userEntities = new ObservableCollection<UserEntity>((await _companyBulletinsDB.GetBulletinUserByID(bulletinId)));
                SelecteduserEntities = new List<object>(_userEntities.Select(x => x.UserName).ToList());

                ObservableCollection<CompanyBulletinsNotificationsEntity> _companyBulletinsNotificationsEntities = new ObservableCollection<CompanyBulletinsNotificationsEntity>((await _companyBulletinsDB.GetBulletinReadUnreadUserList(bulletinId)));
                ReadUserList = new ObservableCollection<CompanyBulletinsNotificationsEntity>(_companyBulletinsNotificationsEntities.Where(x => x.IsRead == true).ToList());
                UnreadUserList = new ObservableCollection<CompanyBulletinsNotificationsEntity>(_companyBulletinsNotificationsEntities.Where(x => x.IsRead == false).ToList());
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// The admin flag and user name go to GetActivityGroupbyUser, which decides the visible
        /// groups; rows with IsInactive true are then dropped, and UserEntities is replaced by the
        /// whole GetUserList result.
        /// </summary>
        public async void GetData()
        {
            try
            {
                ActivityGroupDB activityGroupDB = new ActivityGroupDB();
                IEnumerable<ActivityGroupEntity> activityGroupEntities = (await activityGroupDB.GetActivityGroupbyUser(CommonProperties.PL_oCurrentUser.IsAdmin, CommonProperties.PL_oCurrentUser.UserName));
                CRMGroupEntities = new ObservableCollection<ActivityGroupEntity>(activityGroupEntities.Where(x => x.IsInactive == false));

                IEnumerable<UserEntity> _userEntities = (await _companyBulletinsDB.GetUserList());
                UserEntities = new ObservableCollection<UserEntity>(_userEntities);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// A non-blank group name replaces the whole recipient list with that group's members,
        /// dropping any names picked by hand; a null or blank group leaves the list untouched.
        /// </summary>
        private async void SelectCRMGroupUser()
        {
            try
            {
                if (SelectedCRMGroupEntity != null && !string.IsNullOrWhiteSpace(SelectedCRMGroupEntity.ActivityGroupName))
                {
                    ObservableCollection<UserEntity> _userEntities = new ObservableCollection<UserEntity>((await _companyBulletinsDB.GetCRMGroupUserList(SelectedCRMGroupEntity.ActivityGroupName)));
                    SelecteduserEntities = new List<object>(_userEntities.Select(x => x.UserName).ToList());
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Reads IsInactiveShow when called. The full list goes to BulletinsEntitiesData and an
        /// unfiltered copy to BulletinsEntities, so a search in effect no longer applies until
        /// SearchText changes again; the current user's notifications load after the first query
        /// completes.
        /// </summary>
        public async void GetBulletin()
        {
            try
            {
                IEnumerable<CompanyBulletinsEntity> _bulletinsEntities = (await _companyBulletinsDB.GetBulletinList(this.IsInactiveShow, CommonProperties.PL_oCurrentUser.IsAdmin, CommonProperties.PL_oCurrentUser.UserName));
                BulletinsEntitiesData = new ObservableCollection<CompanyBulletinsEntity>(_bulletinsEntities);
                BulletinsEntities = new ObservableCollection<CompanyBulletinsEntity>(BulletinsEntitiesData);

                _bulletinsEntities = (await _companyBulletinsDB.GetNotificationListByUser(CommonProperties.PL_oCurrentUser.UserName));
                BulletinsNotificationEntities = new ObservableCollection<CompanyBulletinsEntity>(_bulletinsEntities);

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
    }
}
