/*
 * Drives a WPF user screen: it loads users, shows unlocked and locked accounts as grouped views,
 * and runs an add, edit or copy form with access-right trees, segment-account selection and
 * password-policy checks. The constructor creates repositories, wires RelayCommands and starts
 * loading the policy and lookup lists. OpenAddForm and CopyUser fill UserEntity and the trees from
 * SelectedUserEntity, then raise eventOpenAddForm. SetOKButtonEnabled recomputes the Save state
 * from UserEntity, the password checks and the tree ticks. SaveUserDetails hashes the password,
 * copies ticks onto UserEntity by reflection, writes through UserDB, then closes the form and
 * reloads.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.BusinessService.HelperService;
using Palladium.Common.Enums;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.DataAccess.Repository.LogIn;
using Palladium.Entities;
using Palladium.Entities.LogIn;
using Palladium.ViewModels.HelperClasses;
using NorreLio.Palladium.Common.Settings;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Reflection;
using System.Security.Cryptography;
using System.Text;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Data;

namespace Palladium.ViewModels.ControlPanel
{
    /// <summary>
    /// Every property setter below calls the inherited RaisePropertyChanged with a property
    /// expression, so bound WPF controls refresh whenever a collection or flag is replaced.
    /// </summary>
    public class UserViewModel : BaseViewModel
    {
        #region Fields
        /// <summary>
        /// Unfiltered copy of the last list loaded by GetUsersList. DoSearch filters from this copy
        /// into UserEntities, so UserEntities can be a subset while this stays complete. It stays
        /// null until the first load succeeds, and DoSearch returns early until then.
        /// </summary>
        private ObservableCollection<UserEntity> _userList = null;
        /// <summary>
        /// Company defaults read synchronously in the constructor; GetControlOptions and the Kenya
        /// branch in SaveUserDetails read its IsESDEnabled and ESDCountry values.
        /// </summary>
        private CoOptEntity _defaultOptions;

        string _errorMessage = null;

        bool _isInfoPopupOpen;

        /// <summary>
        /// Signature of eventAdminCheckChanged, which AdminCheckChanged raises with the new value
        /// of UserEntity.IsAdmin after updating the trees.
        /// </summary>
        public delegate void dlgtAdminCheckChanged(bool isAdmin);
        /// <summary>
        /// Set by ValidateNewPassword when the password holds any whitespace character;
        /// ShowErrorMessage reads it, and it also forces IsNewPasswordValid to false.
        /// </summary>
        public bool IsSpaceError = false;
        /// <summary>
        /// Set by ComparePasswords only when a confirmation is present and differs from the
        /// password; an empty confirmation leaves it false, so no mismatch message appears yet.
        /// </summary>
        public bool IsPasswordMatchError = false;
        /// <summary>
        /// IsPasswordMatch and IsNewPasswordValid hold the results of ComparePasswords and
        /// ValidateNewPassword; SetOKButtonEnabled enables Save straight away when both are true.
        /// </summary>
        bool IsPasswordMatch = false;
        bool IsNewPasswordValid = false;
        /// <summary>
        /// Loaded once in the constructor. When it is null, ValidateNewPassword scores every
        /// password 0, and MinPasswordLength and MaxPasswordLength require it to be set before they
        /// are read.
        /// </summary>
        PasswordPolicyEntity passwordPolicyEntity;

        /// <summary>
        /// Percentage shown by the strength meter, computed as passed checks divided by
        /// totalPasswordValidations times 100. The divisor 4 matches the four checks in
        /// ValidateNewPassword (length range, uppercase, digits, special characters), so 3 passes
        /// give 75.
        /// </summary>
        decimal _passwordStrength = 0.0M;
        decimal totalPasswordValidations = 4.0M;

        /// <summary>
        /// Source of the password policy, read synchronously by GetPasswordPolicyForValidation
        /// during construction.
        /// </summary>
        Palladium.DataAccess.Repository.LogIn.ResetPasswordDB _resetPasswordDB;

        private UserDB _userdb;
        private CommonAccessDB _commonAccessDB;
        /// <summary>
        /// True only while a form opened by CopyUser is active; OpenAddForm resets it.
        /// SegmentCodeIndexChanged checks it, alongside IsEdit, to pre-tick the accounts secured
        /// for SelectedUserEntity.
        /// </summary>
        private bool _isCopyUser = false;

        #endregion
        /// <summary>
        /// Set from the constructor argument; when true, GetDefaultLocationList adds every location
        /// regardless of its InvLocCount and UserName values.
        /// </summary>
        public bool BPToolsMode = false;
        #region Properties

        #region Command Properties

        /// <summary>
        /// Takes true to edit SelectedUserEntity and false to add a new user; see OpenAddForm.
        /// </summary>
        public RelayCommand<bool> OpenAddFormCommand { get; set; }
        public delegate void dlgtOpenAddForm(bool isEdit);
        /// <summary>
        /// Raised at the end of OpenAddForm and CopyUser, after UserEntity, the trees and the
        /// lookup lists are loaded; both add and copy pass false.
        /// </summary>
        public event dlgtOpenAddForm eventOpenAddForm;

        public RelayCommand CloseAddFormCommand { get; set; }
        public delegate void dlgtCloseAddForm();
        /// <summary>
        /// Raised by CloseAddForm, which SaveUserDetails also calls after a successful save;
        /// nothing happens when no handler is attached.
        /// </summary>
        public event dlgtCloseAddForm eventCloseAddForm;

        public RelayCommand InformationCommand { get; set; }
        public RelayCommand CopyUserCommand { get; set; }
        /// <summary>
        /// The bool parameter selects whether a Yes/No confirmation is shown before deleting; see
        /// DeleteUser.
        /// </summary>
        public RelayCommand<bool> DeleteUserCommand { get; set; }
        /// <summary>
        /// Toggles IsLocked and reloads users; the locked and unlocked split itself comes from
        /// LockedUsersData and UsersData.
        /// </summary>
        public RelayCommand LockedUserCommand { get; set; }

        public RelayCommand SegmentIndexChangedCommand { get; set; }
        public RelayCommand SegmentCodeIndexChangedCommand { get; set; }
        public RelayCommand SelectAllCommand { get; set; }

        public RelayCommand PasswordLostFocusCommand { get; set; }
        public RelayCommand PasswordAgainLostFocusCommand { get; set; }
        public RelayCommand SetOKButtonEnabledCommand { get; set; }
        public RelayCommand SaveUserDetailsCommand { get; set; }

        public RelayCommand AdminCheckChangedCommand { get; set; }
        public event dlgtAdminCheckChanged eventAdminCheckChanged;
        /// <summary>
        /// Filled by GetCompanyOptionSettings; SetVendorPickerEnable reads intUserTrackingActivate
        /// from its first item only.
        /// </summary>
        private ObservableCollection<CoOptEntity> _companyOptionsFields { get; set; }
        public ObservableCollection<CoOptEntity> CompanyOptionsFields
        {
            get
            {
                return _companyOptionsFields;
            }
            set
            {
                _companyOptionsFields = value;
                this.RaisePropertyChanged(() => this.CompanyOptionsFields);
            }
        }

        public RelayCommand OpenVendorPickerCommand { get; set; }

        #endregion

        #region GeneralAccessRightsEntities
        private ObservableCollection<TreeViewEntity> _generalAccessRightsEntities { get; set; }
        public ObservableCollection<TreeViewEntity> GeneralAccessRightsEntities
        {
            get
            {
                return _generalAccessRightsEntities;
            }
            set
            {
                _generalAccessRightsEntities = value;
                this.RaisePropertyChanged(() => this.GeneralAccessRightsEntities);
                // Replacing this collection re-runs SetOKButtonEnabled, including once during
                // construction before UserEntity and MobileAccessRightsEntities exist; the null
                // checks in SetRequiredlabel, SetVendorPickerEnable and SetOKButtonEnabled let
                // that call pass with no effect beyond resetting IsOKButtonEnabled to false.
                // Ticking items inside the collection does not reach this setter.
                SetOKButtonEnabled();
            }
        }
        #endregion

        #region BIAccessRightsEntities
        /// <summary>
        /// BindBITreeView clears and refills this same instance instead of replacing it, so views
        /// see collection-changed notifications rather than a property change.
        /// </summary>
        private ObservableCollection<TreeViewEntity> _biAccessRightsEntities { get; set; }
        public ObservableCollection<TreeViewEntity> BIAccessRightsEntities
        {
            get
            {
                return _biAccessRightsEntities;
            }
            set
            {
                _biAccessRightsEntities = value;
                this.RaisePropertyChanged(() => this.BIAccessRightsEntities);
            }
        }
        #endregion

        #region ReportAccessRightsEntities
        private ObservableCollection<TreeViewEntity> _reportAccessRightsEntities { get; set; }
        public ObservableCollection<TreeViewEntity> ReportAccessRightsEntities
        {
            get
            {
                return _reportAccessRightsEntities;
            }
            set
            {
                _reportAccessRightsEntities = value;
                this.RaisePropertyChanged(() => this.ReportAccessRightsEntities);
            }
        }
        #endregion

        #region DashBoardAccessRightsEntities
        private ObservableCollection<TreeViewEntity> _dashBoardAccessRightsEntities { get; set; }
        public ObservableCollection<TreeViewEntity> DashBoardAccessRightsEntities
        {
            get
            {
                return _dashBoardAccessRightsEntities;
            }
            set
            {
                _dashBoardAccessRightsEntities = value;
                this.RaisePropertyChanged(() => this.DashBoardAccessRightsEntities);
            }
        }
        #endregion

        #region MobileAccessRightsEntities
        private ObservableCollection<TreeViewEntity> _mobileAccessRightsEntities { get; set; }
        public ObservableCollection<TreeViewEntity> MobileAccessRightsEntities
        {
            get
            {
                return _mobileAccessRightsEntities;
            }
            set
            {
                _mobileAccessRightsEntities = value;
                this.RaisePropertyChanged(() => this.MobileAccessRightsEntities);
            }
        }
        #endregion

        #region UserEntities
        private ObservableCollection<UserEntity> _userEntities { get; set; }

        private ObservableCollection<UserEntity> AllUserList { get; set; }
        public ObservableCollection<UserEntity> UserEntities
        {
            get
            {
                return _userEntities;
            }
            set
            {
                _userEntities = value;
                this.RaisePropertyChanged(() => this.UserEntities);
                // UsersData and LockedUsersData are computed from UserEntities on every read, so
                // they are announced here too; each replacement, including every DoSearch,
                // rebuilds both grouped views.
                this.RaisePropertyChanged(() => this.UsersData);
                this.RaisePropertyChanged(() => this.LockedUsersData);
            }
        }
        #endregion

        #region SegmentAccountEntities
        private ObservableCollection<SegmentAccountEntity> _segmentAccountEntities { get; set; }
        public ObservableCollection<SegmentAccountEntity> SegmentAccountEntities
        {
            get
            {
                return _segmentAccountEntities;
            }
            set
            {
                _segmentAccountEntities = value;
                this.RaisePropertyChanged(() => this.SegmentAccountEntities);
            }
        }
        #endregion

        #region StatasticsDisplayEntities
        private ObservableCollection<StatasticsDisplayEntity> _statasticsDisplayEntities { get; set; }
        public ObservableCollection<StatasticsDisplayEntity> StatasticsDisplayEntities
        {
            get
            {
                return _statasticsDisplayEntities;
            }
            set
            {
                _statasticsDisplayEntities = value;
                this.RaisePropertyChanged(() => this.StatasticsDisplayEntities);
            }
        }
        #endregion

        #region ObservableCollection
        #region GLSegmentSetupEntities
        private ObservableCollection<GLSegmentSetupEntity> _glSegmentSetupEntities { get; set; }
        public ObservableCollection<GLSegmentSetupEntity> GLSegmentSetupEntities
        {
            get
            {
                return _glSegmentSetupEntities;
            }
            set
            {
                _glSegmentSetupEntities = value;
                this.RaisePropertyChanged(() => this.GLSegmentSetupEntities);
            }
        }
        #endregion

        #region GLSegmentFormatSetupEntities
        private ObservableCollection<GLSegmentFormatSetupEntity> _glSegmentFormatSetupEntities { get; set; }
        public ObservableCollection<GLSegmentFormatSetupEntity> GLSegmentFormatSetupEntities
        {
            get
            {
                return _glSegmentFormatSetupEntities;
            }
            set
            {
                _glSegmentFormatSetupEntities = value;
                this.RaisePropertyChanged(() => this.GLSegmentFormatSetupEntities);
            }
        }
        #endregion

        #region DBHistEntities
        private ObservableCollection<DBHistEntity> _dbHistEntities { get; set; }
        public ObservableCollection<DBHistEntity> DBHistEntities
        {
            get
            {
                return _dbHistEntities;
            }
            set
            {
                _dbHistEntities = value;
                this.RaisePropertyChanged(() => this.DBHistEntities);
            }
        }
        #endregion

        #region DefaultLocationEntities
        private ObservableCollection<DefaultLocationEntity> _defaultLocationEntities { get; set; }
        public ObservableCollection<DefaultLocationEntity> DefaultLocationEntities
        {
            get
            {
                return _defaultLocationEntities;
            }
            set
            {
                _defaultLocationEntities = value;
                this.RaisePropertyChanged(() => this.DefaultLocationEntities);
            }
        }
        #endregion
        #endregion

        #region ObservableCollection<string>

        #region DefaultLocationList
        private ObservableCollection<string> _defaultLocationList { get; set; }
        public ObservableCollection<string> DefaultLocationList
        {
            get
            {
                return _defaultLocationList;
            }
            set
            {
                _defaultLocationList = value;
                this.RaisePropertyChanged(() => this.DefaultLocationList);
            }
        }
        #endregion

        #region SalesPersonsList
        private ObservableCollection<string> _salesPeersonsList { get; set; }
        public ObservableCollection<string> SalesPersonsList
        {
            get
            {
                return _salesPeersonsList;
            }
            set
            {
                _salesPeersonsList = value;
                this.RaisePropertyChanged(() => this.SalesPersonsList);
            }
        }
        #endregion

        #region DepartmentsList
        private ObservableCollection<string> _departmentsList { get; set; }
        public ObservableCollection<string> DepartmentsList
        {
            get
            {
                return _departmentsList;
            }
            set
            {
                _departmentsList = value;
                this.RaisePropertyChanged(() => this.DepartmentsList);
            }
        }
        #endregion

        #region SegmentsList
        private ObservableCollection<string> _segmentsList { get; set; }
        public ObservableCollection<string> SegmentsList
        {
            get
            {
                return _segmentsList;
            }
            set
            {
                _segmentsList = value;
                this.RaisePropertyChanged(() => this.SegmentsList);
            }
        }
        #endregion

        #region SegmentCodeList
        private ObservableCollection<string> _segmentCodeList { get; set; }
        public ObservableCollection<string> SegmentCodeList
        {
            get
            {
                return _segmentCodeList;
            }
            set
            {
                _segmentCodeList = value;
                this.RaisePropertyChanged(() => this.SegmentCodeList);
            }
        }
        #endregion

        #region CompanyOptionsFields
        #endregion
        #endregion

        #region UserEntity
        private UserEntity _selectedUserEntity { get; set; }
        public UserEntity SelectedUserEntity
        {
            get
            {
                return _selectedUserEntity;
            }
            set
            {
                _selectedUserEntity = value;
                this.RaisePropertyChanged(() => this.SelectedUserEntity);
            }
        }
        #endregion

        #region UserEntity
        private UserEntity _userEntity { get; set; }
        public UserEntity UserEntity
        {
            get
            {
                return _userEntity;
            }
            set
            {
                _userEntity = value;
                this.RaisePropertyChanged(() => this.UserEntity);
            }
        }
        #endregion

        #region GLSegmentFormatSetupEntity
        private GLSegmentFormatSetupEntity _glSegmentFormatSetupEntity { get; set; }
        public GLSegmentFormatSetupEntity GLSegmentFormatSetupEntity
        {
            get
            {
                return _glSegmentFormatSetupEntity;
            }
            set
            {
                _glSegmentFormatSetupEntity = value;
                this.RaisePropertyChanged(() => this.GLSegmentFormatSetupEntity);
            }
        }
        #endregion

        /// <summary>
        /// Unlocked users ordered by Group and grouped under Group headers; returns null when
        /// UserEntities is null or empty. Each read builds a new query, takes its default view from
        /// CollectionViewSource and resets the grouping, so group descriptions do not pile up
        /// across reads. Example: two users in groups "Sales" and "Admin", the second locked out,
        /// put the first here and the second in LockedUsersData.
        /// </summary>
        public ICollectionView UsersData
        {
            get
            {

                if (UserEntities != null && UserEntities.Count > 0)
                {
                    CollectionView view = (CollectionView)CollectionViewSource.GetDefaultView(from a in UserEntities where a.IsLockedOut == false orderby a.Group select a);
                    view.GroupDescriptions.Clear();
                    view.GroupDescriptions.Add(new PropertyGroupDescription("Group"));
                    return view;
                }

                return null;
            }
        }

        #region IsVisibleDefaultCompanyLocation
        /// <summary>
        /// Set once by GetControlOptions during construction; it raises no change notification, so
        /// a later assignment would not reach an existing binding.
        /// </summary>
        public bool IsVisibleDefaultCompanyLocation { get; set; }
        #endregion

        #region CompanyLocationList
        private ObservableCollection<string> _companyLocationList { get; set; }
        public ObservableCollection<string> CompanyLocationList
        {
            get
            {
                return _companyLocationList;
            }
            set
            {
                _companyLocationList = value;
                this.RaisePropertyChanged(() => this.CompanyLocationList);
            }
        }
        #endregion

        /// <summary>
        /// Same construction as UsersData but keeps only users with IsLockedOut set, so each user
        /// appears in exactly one of the two views.
        /// </summary>
        public ICollectionView LockedUsersData
        {
            get
            {
                if (UserEntities != null && UserEntities.Count > 0)
                {
                    CollectionView view = (CollectionView)CollectionViewSource.GetDefaultView(from a in UserEntities where a.IsLockedOut == true orderby a.Group select a);
                    view.GroupDescriptions.Clear();
                    view.GroupDescriptions.Add(new PropertyGroupDescription("Group"));
                    return view;
                }
                return null;
            }
        }

        /// <summary>
        /// Plain-text password captured by EncryptPassword before hashing; SaveUserDetails puts it
        /// back into UserEntity.Password when saving fails, so the form does not keep the hash.
        /// </summary>
        private string _password { get; set; }

        private bool _isUserNameEnabled { get; set; }
        public bool IsUserNameEnabled
        {
            get
            {
                return _isUserNameEnabled;
            }
            set
            {
                _isUserNameEnabled = value;
                this.RaisePropertyChanged(() => this.IsUserNameEnabled);
            }
        }

        private bool _isLocked { get; set; }
        public bool IsLocked
        {
            get
            {
                return _isLocked;
            }
            set
            {
                _isLocked = value;
                this.RaisePropertyChanged(() => this.IsLocked);
            }
        }

        private bool _isEdit { get; set; }
        public bool IsEdit
        {
            get
            {
                return _isEdit;
            }
            set
            {
                _isEdit = value;
                this.RaisePropertyChanged(() => this.IsEdit);
            }
        }

        private bool _isBITreeListEnabled { get; set; }
        public bool IsBITreeListEnabled
        {
            get
            {
                return _isBITreeListEnabled;
            }
            set
            {
                _isBITreeListEnabled = value;
                this.RaisePropertyChanged(() => this.IsBITreeListEnabled);
            }
        }

        private bool _isSaveEnabled { get; set; }
        public bool IsSaveEnabled
        {
            get
            {
                return _isSaveEnabled;
            }
            set
            {
                _isSaveEnabled = value;
                this.RaisePropertyChanged(() => this.IsSaveEnabled);
            }
        }

        private bool _isMustChangedEnabled { get; set; }
        public bool IsMustChangedEnabled
        {
            get
            {
                return _isMustChangedEnabled;
            }
            set
            {
                _isMustChangedEnabled = value;
                this.RaisePropertyChanged(() => this.IsMustChangedEnabled);
            }
        }

        private bool _isAccountLockedEnabled { get; set; }
        public bool IsAccountLockedEnabled
        {
            get
            {
                return _isAccountLockedEnabled;
            }
            set
            {
                _isAccountLockedEnabled = value;
                this.RaisePropertyChanged(() => this.IsAccountLockedEnabled);
            }
        }

        private bool _isAdminEnabled { get; set; }
        public bool IsAdminEnabled
        {
            get
            {
                return _isAdminEnabled;
            }
            set
            {
                _isAdminEnabled = value;
                this.RaisePropertyChanged(() => this.IsAdminEnabled);
            }
        }

        private string _oldPassword { get; set; }

        /// <summary>
        /// Password value that UserEntity held when the edit form opened. PasswordLostFocus and
        /// SaveUserDetails compare against it to tell whether the password was retyped, and an
        /// unchanged value is saved without hashing again.
        /// </summary>
        public string OldPassword
        {
            get
            {
                return _oldPassword;
            }
            set
            {
                _oldPassword = value;
                this.RaisePropertyChanged(() => this.OldPassword);
            }
        }

        private int _adminCount { get; set; }

        /// <summary>
        /// Number of loaded users with IsAdmin set, counted in GetUsersList before any search
        /// filter applies; OpenAddForm disables the Admin checkbox when it is 1 and the edited user
        /// is an admin.
        /// </summary>
        public int AdminCount
        {
            get
            {
                return _adminCount;
            }
            set
            {
                _adminCount = value;
                this.RaisePropertyChanged(() => this.AdminCount);
            }
        }

        private bool _isOKButtonEnabled { get; set; }
        /// <summary>
        /// Save button state; SetOKButtonEnabled computes it from the form, starting from false on
        /// each call.
        /// </summary>
        public bool IsOKButtonEnabled
        {
            get
            {
                return _isOKButtonEnabled;
            }
            set
            {
                _isOKButtonEnabled = value;
                this.RaisePropertyChanged(() => this.IsOKButtonEnabled);
            }
        }

        public string ErrorMessage
        {
            get
            {
                return _errorMessage;
            }
            set
            {
                _errorMessage = value;
                this.RaisePropertyChanged(() => this.ErrorMessage);
            }
        }

        public bool IsInfoPopupOpen
        {
            get { return _isInfoPopupOpen; }
            set
            {
                _isInfoPopupOpen = value;
                this.RaisePropertyChanged(() => this.IsInfoPopupOpen);
            }
        }
        /// <summary>
        /// Multi-line text assembled once by GetPasswordPolicyForValidation from the loaded policy
        /// limits; it stays null when no policy loads.
        /// </summary>
        public string PolicyText
        {
            get { return _policyText; }
            set
            {
                _policyText = value;
                this.RaisePropertyChanged(() => this.PolicyText);
            }
        }

        #region public Properties

        public bool IsPasswordChanged { get; set; }
        public decimal PasswordStrength
        {
            get
            {
                return _passwordStrength;
            }

            set
            {
                _passwordStrength = value;
                this.RaisePropertyChanged(() => this.PasswordStrength);
            }
        }

        /// <summary>
        /// Reads the policy loaded in the constructor directly, so passwordPolicyEntity must be
        /// non-null before any binding reads this or MaxPasswordLength.
        /// </summary>
        public int MinPasswordLength
        {
            get
            {
                return passwordPolicyEntity.MinLength;
            }
        }
        public int MaxPasswordLength
        {
            get
            {
                return passwordPolicyEntity.MaxLength;
            }
        }

        string _policyText;
        private string _vendorName;
        private string _vendorDesc;
        /// <summary>
        /// Set only by SetVendorPickerEnable; while true, a non-empty VendorName is required before
        /// Save can be enabled.
        /// </summary>
        public bool IsVendNameVisible
        {
            get { return _isVendNameVisible; }
            set
            {
                _isVendNameVisible = value;
                this.RaisePropertyChanged(() => this.IsVendNameVisible);
            }
        }

        public string VendorName
        {
            get { return _vendorName; }
            set
            {
                _vendorName = value;
                this.RaisePropertyChanged(() => this.VendorName);
                // The visibility guard matters: SetVendorPickerEnable, called from
                // SetOKButtonEnabled, clears VendorName only while the picker is hidden, so this
                // setter never calls back into SetOKButtonEnabled from inside that clearing.
                if (IsVendNameVisible)
                    SetOKButtonEnabled();
            }
        }

        public string VendorDesc
        {
            get { return _vendorDesc; }
            set
            {
                _vendorDesc = value;
                this.RaisePropertyChanged(() => this.VendorDesc);
            }
        }

        private bool _isVendNameVisible = false;
        #endregion
        #endregion

        #region User Constructor
        /// <summary>
        /// Construction order matters: repositories come first, commands are wired before any load,
        /// the password policy is read before anything validates, and _defaultOptions is read
        /// before GetControlOptions uses it. GetUsersList, GetDepartmentList and
        /// GetCompanyLocationList return tasks that are not awaited, and GetDefaultLocationList and
        /// GetCompanyOptionSettings are async void, so their collections fill in after the
        /// constructor returns and stay null until then.
        /// </summary>
        public UserViewModel(bool bpToolsMode)
        {
            IsOKButtonEnabled = false;
            IsPasswordChanged = false;
            _userdb = new UserDB();
            _resetPasswordDB = new ResetPasswordDB();
            _commonAccessDB = new CommonAccessDB();
            // DBHistEntities, StatasticsDisplayEntities, SegmentAccountEntities and
            // BIAccessRightsEntities are later cleared in place by OpenAddForm, GetUserStatastics,
            // SegmentCodeIndexChanged and BindBITreeView, so they must exist before any form
            // opens.
            DBHistEntities = new ObservableCollection<DBHistEntity>();
            GLSegmentFormatSetupEntities = new ObservableCollection<GLSegmentFormatSetupEntity>();
            GeneralAccessRightsEntities = new ObservableCollection<TreeViewEntity>();
            GLSegmentSetupEntities = new ObservableCollection<GLSegmentSetupEntity>();
            SegmentAccountEntities = new ObservableCollection<SegmentAccountEntity>();
            StatasticsDisplayEntities = new ObservableCollection<StatasticsDisplayEntity>();
            DashBoardAccessRightsEntities = new ObservableCollection<TreeViewEntity>();
            ReportAccessRightsEntities = new ObservableCollection<TreeViewEntity>();
            MobileAccessRightsEntities = new ObservableCollection<TreeViewEntity>();
            BIAccessRightsEntities = new ObservableCollection<TreeViewEntity>();
            GLSegmentFormatSetupEntity = new GLSegmentFormatSetupEntity();
            SelectedUserEntity = new UserEntity();
            SegmentsList = new ObservableCollection<string>();
            // SegmentsList and SegmentCodeList are created here because GetSegmentsList and
            // SegmentIndexChanged clear and refill them rather than replace them.
            SegmentCodeList = new ObservableCollection<string>();
            this.BPToolsMode = bpToolsMode;
            OpenAddFormCommand = new RelayCommand<bool>(OpenAddForm);
            SegmentIndexChangedCommand = new RelayCommand(SegmentIndexChanged);
            SegmentCodeIndexChangedCommand = new RelayCommand(SegmentCodeIndexChanged);
            SelectAllCommand = new RelayCommand(SelectAll);
            PasswordLostFocusCommand = new RelayCommand(PasswordLostFocus);
            AdminCheckChangedCommand = new RelayCommand(AdminCheckChanged);
            PasswordAgainLostFocusCommand = new RelayCommand(PasswordAgainLostFocus);
            SetOKButtonEnabledCommand = new RelayCommand(SetOKButtonEnabled);
            SaveUserDetailsCommand = new RelayCommand(SaveUserDetails);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            CopyUserCommand = new RelayCommand(CopyUser);
            DeleteUserCommand = new RelayCommand<bool>(DeleteUser);
            LockedUserCommand = new RelayCommand(FilterLockedUsers);
            InformationCommand = new RelayCommand(Information);
            OpenVendorPickerCommand = new RelayCommand(OpenVendorPicker);
            // The policy is read synchronously here so it exists before any password is validated;
            // a failure is shown in a dialog and leaves the policy null.
            GetPasswordPolicyForValidation();
            // Placeholder at index 0, so SelectedSegmentCodeIndex 0 means no code;
            // SegmentCodeIndexChanged filters only when the index is above 0.
            SegmentCodeList.Add("- Select -");
            IsOKButtonEnabled = true;
            GetUsersList();
            // Blocks on the task's Result, so the constructor waits for the defaults before
            // GetControlOptions reads them; a failure here is not caught inside the constructor.
            _defaultOptions = _commonAccessDB.GetDefaultNotes().Result;
            GetDefaultLocationList();
            GetDepartmentList();
            GetCompanyOptionSettings();
            GetCompanyLocationList();
            GetControlOptions();
        }
        #endregion

        #region GetControlOptions()
        public void GetControlOptions()
        {
            // Interpolating the enum value yields its member name, so the location choice shows
            // only when ESD is enabled and ESDCountry equals that name exactly, case included.
            IsVisibleDefaultCompanyLocation = (_defaultOptions.IsESDEnabled && _defaultOptions.ESDCountry == $"{CountryTeleCodesEnum.Kenya}");
        }
        #endregion

        #region GetCompanyLocationList()
        /// <summary>
        ///  This function will get the company location list from the database to display in a combo box
        /// </summary>
        public async Task GetCompanyLocationList()
        {
            try
            {
                // Locations become plain names with "- None -" first; SaveUserDetails turns that
                // placeholder back into an empty string, and OpenAddForm and CopyUser select it
                // when the user has no default company location.
                ObservableCollection<CompanyLocEntity> companyLocList = new ObservableCollection<CompanyLocEntity>(await new CompanySetupDB().GetCompanyLocList());

                CompanyLocationList = new ObservableCollection<string>();

                CompanyLocationList.Add("- None -");

                foreach (CompanyLocEntity companyLoc in companyLocList)
                {
                    CompanyLocationList.Add(companyLoc.LocName);
                }
            }
            catch (Exception error)
            {
                ErrorDialog.ShowDialog(error, false);
            }
        }
        #endregion

        /// <summary>
        /// Declared async void, so callers cannot await it and exceptions surface only through the
        /// catch below; CompanyOptionsFields stays null until it finishes.
        /// </summary>
        private async void GetCompanyOptionSettings()
        {
            try
            {
                var modules = await new Palladium.DataAccess.Repository.ControlPanel.CompanyOptionsDB().GetCompanyMobiSales();
                CompanyOptionsFields = new ObservableCollection<CoOptEntity>(modules);
            }
            catch (Exception error)
            {
                ErrorDialog.ShowDialog(error, false);
            }
        }
        #region Load Data

        #region Information()
        /// <summary>
        /// This function will set the Information popup to true
        /// </summary>
        private void Information()
        {
            // Only sets the flag to true; nothing in this class sets it back to false.
            IsInfoPopupOpen = true;
        }
        #endregion

        #region AuthenticateCurrentPassword(string userName, string currentPassword)
        /// <summary>
        /// Check whether current password matches with old password or not.
        /// </summary>
        /// <param name="currentPassword"></param>
        /// <returns></returns>
        private bool AuthenticateCurrentPassword(string userName, string currentPassword)
        {
            try
            {
                if (!string.IsNullOrWhiteSpace(currentPassword))
                {
                    return _resetPasswordDB.AuthenticateCurrentPassword(userName, currentPassword);
                }
                return false;
            }
            catch (Exception error)
            {
                ErrorDialog.ShowDialog(error, false);
                return false;
            }
        }
        #endregion
        #region GetUsersList
        /// <summary>
        /// This method will get the Users list from the database to show in the filter dropdown and display in the left panel
        /// </summary>
        public async Task GetUsersList()
        {
            try
            {
                // A reload replaces UserEntities, counts admins over the full load, keeps a master
                // copy in _userList and then lets DoSearch reapply the current SearchText, so an
                // active filter survives the reload.
                var userList = await _userdb.GetAllUsersList();
                UserEntities = new ObservableCollection<UserEntity>(userList);
                AdminCount = UserEntities.Count(a => a.IsAdmin == true);
                _userList = new ObservableCollection<UserEntity>(UserEntities);
                DoSearch();
            }
            catch (Exception error)
            {
                ErrorDialog.ShowDialog(error, false);
            }
        }
        #endregion
        #region FilterLockedUsers()
        /// <summary>
        ///  This function will toggle the locked users filter and reload the users list
        /// </summary>
        public async void FilterLockedUsers()
        {
            IsLocked = (!IsLocked);
            await GetUsersList();
        }
        #endregion

        #region GetUserLoginHistory
        /// <summary>
        /// This method will get the Login activity of the selected user from the database and display in the left panel
        /// </summary>
        public async Task GetUserLoginHistory()
        {
            try
            {
                // Uses SelectedUserEntity, so a user must be selected first; OpenAddForm calls
                // this only after checking that selection.
                var dBHistEntities = await _userdb.GetUserLoginHistory(SelectedUserEntity.UserName);

                DBHistEntities = new ObservableCollection<DBHistEntity>(dBHistEntities);
            }
            catch (Exception error)
            {
                ErrorDialog.ShowDialog(error, false);
            }
        }
        #endregion

        #region GetSalesPersonsList
        /// <summary>
        /// This method will get Sales Persons list for the Sales Person dropdown
        /// </summary>
        public async Task GetSalesPersonsList()
        {
            try
            {
                // The repository result is copied after a "- None -" entry, so index 0 means no
                // sales person; SaveUserDetails stores null for that placeholder.
                var salesPersonsList = new ObservableCollection<string>(await _userdb.GetSalesPersonsList());

                SalesPersonsList = new ObservableCollection<string>();

                SalesPersonsList.Add("- None -");

                foreach (string salesPerson in salesPersonsList)
                {
                    SalesPersonsList.Add(salesPerson);
                }
            }
            catch (Exception error)
            {
                ErrorDialog.ShowDialog(error, false);
            }
        }
        #endregion

        #region GetDepartmentList
        /// <summary>
        ///  This function will get the department list from the database to display in a combo box
        /// </summary>
        public async Task GetDepartmentList()
        {
            try
            {
                // Each entry is the department code, a space and its description; OpenAddForm,
                // CopyUser and SaveUserDetails rely on the first four characters being the code.
                // Example: Dept 1001 with Desc "Sales" gives "1001 Sales", which saves back as
                // ARDept 1001.
                var departmentList = await _userdb.GetDepartmentList();

                DepartmentsList = new ObservableCollection<string>();

                DepartmentsList.Add("- None -");

                foreach (DepartmentsEntity entity in departmentList)
                {
                    DepartmentsList.Add($"{entity.Dept} {entity.Desc}");
                }
            }
            catch (Exception error)
            {
                ErrorDialog.ShowDialog(error, false);
            }
        }
        #endregion

        #region GetAccessRightsDisplayData(bool isCopyUser = false)
        /// <summary>
        /// This method will get the Access rights from the database and group them on the respective access rights tab
        /// </summary>
        public async Task GetAccessRightsDisplayData(bool isCopyUser = false)
        {
            // One repository call returns the nodes of every tab; each tab takes its nodes by
            // TabName in DisplayOrder and then ticks them. In edit or copy mode a node is ticked
            // from the property on SelectedUserEntity whose name equals the node Id, read by
            // reflection and converted to bool; in add mode every node starts unticked. Because
            // copy mode reads SelectedUserEntity, a copied user inherits the source user's rights.
            try
            {
                var treeViewEntities = new ObservableCollection<TreeViewEntity>(await _userdb.GetTreeViewDisplayData());

                if (treeViewEntities.Count > 0)
                {
                    // Assigning this property runs SetOKButtonEnabled before the ticks below are
                    // set, which is why OpenAddForm calls SetOKButtonEnabled again once loading
                    // ends.
                    GeneralAccessRightsEntities = new ObservableCollection<TreeViewEntity>(treeViewEntities.OrderBy(a => a.DisplayOrder).Where(a => a.TabName == "General").ToList());
                    foreach (var treeViewEntity in GeneralAccessRightsEntities)
                    {
                        if (IsEdit || isCopyUser)
                        {
                            if (SelectedUserEntity.GetType().GetProperty(treeViewEntity.Id) != null)
                                treeViewEntity.IsChecked = Convert.ToBoolean(SelectedUserEntity.GetType().GetProperty(treeViewEntity.Id).GetValue(SelectedUserEntity, null));
                            else if (treeViewEntity.Level > 0 && treeViewEntity.ParentId != null)
                            {
                                // A General node with no matching property but a ParentId and
                                // Level above 0 is ticked when any child, searched across all tabs
                                // by ParentId, has a true property. Example: children A true and B
                                // false tick the node; with no children it stays unticked.
                                var children = treeViewEntities.Where(a => a.ParentId == treeViewEntity.Id).ToList();
                                if (children.Count > 0)
                                {
                                    PropertyInfo property;
                                    bool isChecked = false;
                                    foreach (TreeViewEntity child in children)
                                    {
                                        property = SelectedUserEntity.GetType().GetProperty(child.Id);
                                        if (property != null && Convert.ToBoolean(property.GetValue(SelectedUserEntity, null)))
                                            isChecked = true;
                                    }
                                    treeViewEntity.IsChecked = isChecked;
                                }
                                else
                                    treeViewEntity.IsChecked = false;
                            }
                            else
                                treeViewEntity.IsChecked = false;
                        }
                        else
                            treeViewEntity.IsChecked = false;
                    }
                    ReportAccessRightsEntities = new ObservableCollection<TreeViewEntity>(treeViewEntities.OrderBy(a => a.DisplayOrder).Where(a => a.TabName == "Report").ToList());
                    // The "FARAssetClass" node is removed from the Report tab before ticking, so
                    // it is neither shown there nor saved from it.
                    ObservableCollection<TreeViewEntity> newCollectionReport = new ObservableCollection<TreeViewEntity>(ReportAccessRightsEntities.Where(x => x.Id != "FARAssetClass"));
                    ReportAccessRightsEntities = new ObservableCollection<TreeViewEntity>(newCollectionReport);

                    foreach (var treeViewEntity in ReportAccessRightsEntities)
                    {
                        if (IsEdit || isCopyUser)
                        {
                            if (SelectedUserEntity.GetType().GetProperty(treeViewEntity.Id) != null)
                                treeViewEntity.IsChecked = Convert.ToBoolean(SelectedUserEntity.GetType().GetProperty(treeViewEntity.Id).GetValue(SelectedUserEntity, null));
                            else
                                treeViewEntity.IsChecked = false;
                        }
                        else
                            treeViewEntity.IsChecked = false;
                    }
                    // Dashboard and Mobile follow the same rule as Report: a matching property
                    // supplies the tick, anything else is unticked.
                    DashBoardAccessRightsEntities = new ObservableCollection<TreeViewEntity>(treeViewEntities.OrderBy(a => a.DisplayOrder).Where(a => a.TabName == "Dashboard").ToList());
                    foreach (var treeViewEntity in DashBoardAccessRightsEntities)
                    {
                        if (IsEdit || isCopyUser)
                        {
                            if (SelectedUserEntity.GetType().GetProperty(treeViewEntity.Id) != null)
                                treeViewEntity.IsChecked = Convert.ToBoolean(SelectedUserEntity.GetType().GetProperty(treeViewEntity.Id).GetValue(SelectedUserEntity, null));
                            else
                                treeViewEntity.IsChecked = false;
                        }
                        else
                            treeViewEntity.IsChecked = false;
                    }
                    MobileAccessRightsEntities = new ObservableCollection<TreeViewEntity>(treeViewEntities.OrderBy(a => a.DisplayOrder).Where(a => a.TabName == "Mobile").ToList());
                    foreach (var treeViewEntity in MobileAccessRightsEntities)
                    {
                        if (IsEdit || isCopyUser)
                        {
                            if (SelectedUserEntity.GetType().GetProperty(treeViewEntity.Id) != null)
                                treeViewEntity.IsChecked = Convert.ToBoolean(SelectedUserEntity.GetType().GetProperty(treeViewEntity.Id).GetValue(SelectedUserEntity, null));
                            else
                                treeViewEntity.IsChecked = false;
                        }
                        else
                            treeViewEntity.IsChecked = false;
                    }
                }
            }
            catch (Exception error)
            {
                ErrorDialog.ShowDialog(error, false);
            }
        }
        #endregion

        #region BindBITreeView(string username)
        /// <summary>
        /// This function will get the cube names and folders and display them in the BI Access rights tab
        /// </summary>
        /// <param name="username"></param>
        public async Task BindBITreeView(string username)
        {
            try
            {
                // The existing instance is cleared before fetching, so a failed fetch leaves an
                // empty BI tree rather than the previous one.
                BIAccessRightsEntities.Clear();
                var BITreeViewEntitiesAll = new ObservableCollection<TreeViewEntity>(await _userdb.GetBITreeView(username));

                // Standard cubes (CustomCube false) and custom cubes go under two synthetic Level
                // 0 heading nodes, each added only when it has at least one cube.
                // SetOKButtonEnabled ignores Level 0 nodes, so ticking only a heading does not
                // enable Save.
                if (BITreeViewEntitiesAll.Where(a => a.CustomCube == false).Count() > 0)
                {
                    TreeViewEntity headingFolder = new TreeViewEntity();
                    headingFolder.Title = "Standard";
                    headingFolder.Id = "standard";
                    headingFolder.Level = 0;
                    BIAccessRightsEntities.Add(headingFolder);

                    foreach (var a in BITreeViewEntitiesAll.Where(a => a.CustomCube == false).ToList())
                    {
                        // The "#CURRENCY#" token is shown as the home currency symbol padded with
                        // a space on each side, and SaveUserDetails reverses that replacement
                        // before saving. Example: with symbol "$", "Sales #CURRENCY# Cube" shows
                        // as "Sales  $  Cube" and saves back as "Sales #CURRENCY# Cube".
                        if (a.Title.Contains("#CURRENCY#"))
                        {
                            a.Title = a.Title.Replace("#CURRENCY#", " " + SystemVariables.PL_HomeCurrencySymbol + " ");
                        }
                        BIAccessRightsEntities.Add(a);
                    }
                }

                if (BITreeViewEntitiesAll.Where(a => a.CustomCube == true).Count() > 0)
                {
                    TreeViewEntity headingFolder = new TreeViewEntity();
                    headingFolder.Title = "Custom";
                    headingFolder.Id = "custom";
                    headingFolder.Level = 0;
                    BIAccessRightsEntities.Add(headingFolder);

                    foreach (var a in BITreeViewEntitiesAll.Where(a => a.CustomCube == true).ToList())
                    {
                        BIAccessRightsEntities.Add(a);
                    }
                }
            }
            catch (Exception error)
            {
                ErrorDialog.ShowDialog(error, false);
            }
        }
        #endregion

        #region GetUserStatastics()
        /// <summary>
        /// This function will get the document statistics of the selected user for the current session month
        /// </summary>
        public async Task GetUserStatastics()
        {
            try
            {
                // Rebuilds a fixed table of 13 rows, one per document type, all zero with "0.00%",
                // so the grid lists every type even when no counts load.
                StatasticsDisplayEntities.Clear();
                for (int i = 0; i <= 12; i++)
                {
                    StatasticsDisplayEntity obj = new StatasticsDisplayEntity();
                    switch (i)
                    {
                        case 0:
                            obj.ItemText = "Journal Entries";
                            break;
                        case 1:
                            obj.ItemText = "Receipt and Payment Journals";
                            break;
                        case 2:
                            obj.ItemText = "Freehand Quotes";
                            break;
                        case 3:
                            obj.ItemText = "Sales Quotes";
                            break;
                        case 4:
                            obj.ItemText = "Sales Orders and Credit Requests";
                            break;
                        case 5:
                            obj.ItemText = "Delivery Advices";
                            break;
                        case 6:
                            obj.ItemText = "Sales Invoices and Credit Notes";
                            break;
                        case 7:
                            obj.ItemText = "Receipts";
                            break;
                        case 8:
                            obj.ItemText = "Requisitions and Quotations";
                            break;
                        case 9:
                            obj.ItemText = "Purchase Orders";
                            break;
                        case 10:
                            obj.ItemText = "GRVs";
                            break;
                        case 11:
                            obj.ItemText = "Purchase Invoices and Returns";
                            break;
                        case 12:
                            obj.ItemText = "Payments";
                            break;
                    }
                    obj.AllUserCount = 0;
                    obj.UserCount = 0;
                    obj.Percent = "0.00%";
                    StatasticsDisplayEntities.Add(obj);
                }

                // Counts are fetched only when editing; add and copy forms keep the zero rows.
                if (IsEdit)
                {
                    // The range covers the whole calendar month of the session date, from day 1 to
                    // the last day given by DaysInMonth; for a session date in a 30-day month it
                    // runs from day 1 to day 30.
                    DateTime startDatedteStartDate = new DateTime(mSysVariables.dteSessionDate.Year, mSysVariables.dteSessionDate.Month, 1);
                    DateTime endDate = new DateTime(mSysVariables.dteSessionDate.Year, mSysVariables.dteSessionDate.Month, DateTime.DaysInMonth(mSysVariables.dteSessionDate.Year, mSysVariables.dteSessionDate.Month));

                    var userStatasticList = await _userdb.GetUserStatastics(startDatedteStartDate, endDate, SelectedUserEntity.UserName);

                    // Only the first record is used; its paired user and all-user fields are
                    // written by fixed row index, so the order of the switch above and of these
                    // assignments must stay aligned.
                    if (new ObservableCollection<UserStatasticsEntity>(userStatasticList).Count > 0)
                    {
                        StatasticsDisplayEntities[0].UserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].JournalEntUserCount;
                        StatasticsDisplayEntities[0].AllUserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].JournalEntAllCount;
                        StatasticsDisplayEntities[1].UserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].JournalCBUserCount;
                        StatasticsDisplayEntities[1].AllUserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].JournalCBAllCount;
                        StatasticsDisplayEntities[2].UserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].OrderDocQUserCount;
                        StatasticsDisplayEntities[2].AllUserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].OrderDocQAllCount;
                        StatasticsDisplayEntities[3].UserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].OrderUserCount;
                        StatasticsDisplayEntities[3].AllUserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].OrderAllCount;
                        StatasticsDisplayEntities[4].UserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].OrderUserCount1;
                        StatasticsDisplayEntities[4].AllUserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].OrderAllCount1;
                        StatasticsDisplayEntities[5].UserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].DelAdvUserCount;
                        StatasticsDisplayEntities[5].AllUserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].DelAdvAllCount;
                        StatasticsDisplayEntities[6].UserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].InvoiceUserCount;
                        StatasticsDisplayEntities[6].AllUserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].InvoiceAllCount;
                        StatasticsDisplayEntities[7].UserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].CustPayUserCount;
                        StatasticsDisplayEntities[7].AllUserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].CustPayAllCount;
                        StatasticsDisplayEntities[8].UserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].OrderDocPUserCount;
                        StatasticsDisplayEntities[8].AllUserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].OrderDocPAllCount;
                        StatasticsDisplayEntities[9].UserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].OrderDocUserCount;
                        StatasticsDisplayEntities[9].AllUserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].OrderDocAllCount;
                        StatasticsDisplayEntities[10].UserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].OrderDocPGUserCount;
                        StatasticsDisplayEntities[10].AllUserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].OrderDocPGAllCount;
                        StatasticsDisplayEntities[11].UserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].InvDocUserCount;
                        StatasticsDisplayEntities[11].AllUserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].InvDocAllCount;
                        StatasticsDisplayEntities[12].UserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].VendUserCount;
                        StatasticsDisplayEntities[12].AllUserCount = new ObservableCollection<UserStatasticsEntity>(userStatasticList)[0].VendAllCount;

                        for (int i = 0; i <= 12; i++)
                        {
                            // A row's percent is its user count over its all-user count, to two
                            // decimals; rows whose all-user count is 0 keep "0.00%" and skip the
                            // division. Example: 3 of 12 gives "25.00%".
                            if (StatasticsDisplayEntities[i].AllUserCount > 0)
                                StatasticsDisplayEntities[i].Percent = (Convert.ToDecimal(StatasticsDisplayEntities[i].UserCount) * 100.0M / Convert.ToDecimal(StatasticsDisplayEntities[i].AllUserCount)).ToString("0.00") + "%";
                        }
                    }
                }
            }
            catch (Exception error)
            {
                ErrorDialog.ShowDialog(error, false);
            }
        }
        #endregion

        #region GetSegmentsList()
        /// <summary>
        /// This function will get the Segment list from the database and bind the data to the Segment field
        /// </summary>
        public async Task GetSegmentsList()
        {
            try
            {
                // The "- Select -" entry occupies index 0, so SelectedSegmentIndex 1 refers to the
                // first segment name added below.
                SegmentsList.Clear();
                SegmentsList.Add("- Select -");
                var glSegmentFormatSetupEntities = await _userdb.GetSegmentsList();
                GLSegmentFormatSetupEntities = new ObservableCollection<GLSegmentFormatSetupEntity>(glSegmentFormatSetupEntities);

                if (GLSegmentFormatSetupEntities.Count > 0)
                {
                    // Only the first setup record is read; properties Seg1Name through Seg10Name
                    // are looked up by reflection, and when a name property exists its Format and
                    // Length siblings are read as int.
                    GLSegmentFormatSetupEntity = GLSegmentFormatSetupEntities[0];
                    for (int i = 1; i <= 10; i++)
                    {
                        if (GLSegmentFormatSetupEntity.GetType().GetProperty("Seg" + i.ToString() + "Name") != null)
                        {
                            string name = ((string)GLSegmentFormatSetupEntity.GetType().GetProperty("Seg" + i.ToString() + "Name").GetValue(GLSegmentFormatSetupEntity, null));
                            int format = (int)GLSegmentFormatSetupEntity.GetType().GetProperty("Seg" + i.ToString() + "Format").GetValue(GLSegmentFormatSetupEntity, null);
                            int length = (int)GLSegmentFormatSetupEntity.GetType().GetProperty("Seg" + i.ToString() + "Length").GetValue(GLSegmentFormatSetupEntity, null);

                            // A segment is listed only with a non-blank name, a format of 0 or
                            // more and a positive length. Its position in this list is later used
                            // as the segment number, both for GetSegmentCodes and as the
                            // dash-separated part index in SegmentCodeIndexChanged, so that
                            // mapping holds when the kept segments run consecutively from Seg1.
                            if (name != null && name.Trim() != "" && format >= 0 && length > 0)
                            {
                                SegmentsList.Add((string)name);
                            }
                        }
                    }
                }
            }
            catch (Exception error)
            {
                ErrorDialog.ShowDialog(error, false);
            }
        }
        #endregion

        #region SegmentIndexChanged()
        /// <summary>
        /// This function will check when the segement selection is changed and get the segment code list from the database and bind it to the Segment Code field
        /// </summary>
        public async void SegmentIndexChanged()
        {
            try
            {
                // Codes for the chosen segment replace the code list behind a "- Select -" entry,
                // and SelectedSegmentCodeIndex is reset to 0 so no code from another segment stays
                // selected. The account list is refreshed only when SegmentCodeIndexChanged runs.
                var glSegmentSetupEntities = await _userdb.GetSegmentCodes(UserEntity.SelectedSegmentIndex);
                GLSegmentSetupEntities = new ObservableCollection<GLSegmentSetupEntity>(glSegmentSetupEntities);

                SegmentCodeList.Clear();
                SegmentCodeList.Add("- Select -");
                UserEntity.SelectedSegmentCodeIndex = 0;

                if (GLSegmentSetupEntities.Count > 0)
                {
                    // Codes are listed in ascending Code order, so list positions can differ from
                    // the order of GLSegmentSetupEntities.
                    foreach (var glSegmentSetupEntity in GLSegmentSetupEntities.OrderBy(x => x.Code))
                    {
                        SegmentCodeList.Add((string)glSegmentSetupEntity.Code);
                    }
                }
            }
            catch (Exception error)
            {
                ErrorDialog.ShowDialog(error, false);
            }
        }
        #endregion

        #region SelectAll()
        /// <summary>
        /// This function will select All the Segments 
        /// </summary>
        public void SelectAll()
        {
            // Toggles the whole list: when every account is ticked all are unticked, otherwise all
            // are ticked. Example: 5 of 7 ticked becomes 7 of 7, and pressing again gives 0 of 7.
            // An empty list counts as all ticked and stays empty.
            var Entities = SegmentAccountEntities.Where(a => a.IsChecked == true);
            if (Entities.Count() == SegmentAccountEntities.Count())
            {
                foreach (var segmentAccount in SegmentAccountEntities)
                {
                    segmentAccount.IsChecked = false;
                }
            }
            else
            {
                foreach (var segmentAccount in SegmentAccountEntities)
                {
                    segmentAccount.IsChecked = true;
                }
            }
        }
        #endregion

        #region SegmentCodeIndexChanged()
        /// <summary>
        /// This function will check when the Segment Code index is changed and get the GLNumber based on the Segment and Segment Code filter from the database and bind it to the Segment Accounts field 
        /// </summary>
        public async void SegmentCodeIndexChanged()
        {
            try
            {
                // The account list is reloaded in full on every call and then narrowed; the old
                // collection is cleared before a new one replaces it.
                SegmentAccountEntities.Clear();
                var segmentAccountEntities = await _userdb.GetGLSecurityAccountsList();
                SegmentAccountEntities = new ObservableCollection<SegmentAccountEntity>(segmentAccountEntities);
                if (SegmentAccountEntities.Count > 0)
                {
                    // Filtering applies only when both a segment and a code are chosen. Each
                    // GLNumber is split on '-', and the part at SelectedSegmentIndex - 1 must
                    // equal the chosen code text. Example: segment 2 with code "20" keeps
                    // "1000-20-300" and drops "1000-30-300".
                    if (UserEntity.SelectedSegmentIndex > 0 && UserEntity.SelectedSegmentCodeIndex > 0)
                    {
                        ObservableCollection<SegmentAccountEntity> newSegmentAccountEntities = new ObservableCollection<Entities.SegmentAccountEntity>();
                        foreach (var segmentAccountEntity in SegmentAccountEntities)
                        {
                            string[] tempSegments = segmentAccountEntity.GLNumber.Split('-');
                            if (tempSegments[UserEntity.SelectedSegmentIndex - 1] != UserEntity.SelectedSegmentCodeText)
                                newSegmentAccountEntities.Add(segmentAccountEntity);
                        }

                        // Non-matching accounts are gathered first and removed afterwards, because
                        // removing from the collection while enumerating it would throw.
                        foreach (var source in newSegmentAccountEntities)
                        {
                            SegmentAccountEntities.Remove(source);
                        }
                    }
                    // In edit or copy mode, accounts already secured for SelectedUserEntity are
                    // ticked, matching GLNumbers after trimming both sides. In copy mode
                    // SelectedUserEntity is the source user, so its secured accounts carry over to
                    // the copy.
                    if (IsEdit || _isCopyUser)
                    {
                        var segmentAccountEntitiesGLNumbers = new ObservableCollection<string>(await _userdb.GetSecuredAccountsGLNumber(SelectedUserEntity.UserName));
                        if (segmentAccountEntitiesGLNumbers.Count > 0)
                        {
                            foreach (var segAccount in SegmentAccountEntities)
                            {
                                if (segmentAccountEntitiesGLNumbers.Where(a => a.Trim() == segAccount.GLNumber.Trim()).Count() > 0)
                                    segAccount.IsChecked = true;
                            }
                        }
                    }
                }
            }
            catch (Exception error)
            {
                ErrorDialog.ShowDialog(error, false);
            }
        }
        #endregion

        #region GetDefaultLocationList
        /// <summary>
        /// This function will get the Default Location from the database to display in the combo box
        /// </summary>
        public async void GetDefaultLocationList()
        {
            try
            {
                // Locations are fetched for the logged-in user. A location is listed when its
                // InvLocCount is 0, when the count is positive and UserName is non-empty, or
                // whenever BPToolsMode is set. Example: a location with count 2 and an empty
                // UserName is skipped unless BPToolsMode is true. OpenAddForm picks the first
                // entry as a new user's LocName, which SetOKButtonEnabled requires.
                DefaultLocationList = new ObservableCollection<string>();
                var defaultLocationEntities = await _userdb.GetDefaultLocationList(CommonProperties.PL_oCurrentUser.UserName);
                DefaultLocationEntities = new ObservableCollection<DefaultLocationEntity>(defaultLocationEntities);
                foreach (var defaultLocationEntity in DefaultLocationEntities)
                {
                    if (defaultLocationEntity.InvLocCount == 0 || (defaultLocationEntity.InvLocCount > 0 && defaultLocationEntity.UserName != "" || BPToolsMode))
                        DefaultLocationList.Add((string)defaultLocationEntity.LocName);
                }
            }
            catch (Exception error)
            {
                ErrorDialog.ShowDialog(error, false);
            }
        }
        #endregion
        #endregion
        #region User Actions Button Click

        #region PasswordLostFocus()
        /// <summary>
        /// This function will check when the Password section loses focus to validate the text and show appropriate error message if any
        /// </summary>
        public void PasswordLostFocus()
        {
            // A password that differs from OldPassword under a case-sensitive comparison forces
            // MustChange on and disables its checkbox, so the flag cannot be cleared for a retyped
            // password.
            if (string.Compare(UserEntity.Password, OldPassword, false) != 0)
            {
                UserEntity.MustChange = true;
                IsMustChangedEnabled = false;
            }
            SetOKButtonEnabled();
        }
        #endregion

        #region PasswordAgainLostFocus()

        /// <summary>
        /// This method ill check when the Password Again  section loses focus to validate the text and show error message if the password and again password does not match 
        /// </summary>
        public void PasswordAgainLostFocus()
        {
            try
            {
                // On mismatch the confirmation is cleared, and an InvalidUserOperationException is
                // thrown and caught here only to show its message in the error dialog.
                // SetOKButtonEnabled is skipped then, and the cleared confirmation keeps Save
                // disabled the next time it runs.
                if (string.Compare(UserEntity.Password, UserEntity.PasswordAgain, false) != 0)
                {
                    UserEntity.PasswordAgain = "";
                    throw new InvalidUserOperationException("Passwords do not Match.");
                }
                SetOKButtonEnabled();
            }
            catch (Exception error)
            {
                ErrorDialog.ShowDialog(error, false);
            }
        }
        #endregion

        #region AdminCheckChanged()
        /// <summary>
        /// This function will Check the Admin CheckBox status and check/uncheck all the Access rights tabs
        /// </summary>
        public void AdminCheckChanged()
        {
            // Turning Admin on ticks every node in all five trees, headings included, and disables
            // the Account Locked checkbox unless the user is already locked out. Turning it off
            // only re-enables that checkbox; existing ticks stay as they are.
            if (UserEntity.IsAdmin == true)
            {
                foreach (TreeViewEntity treeViewEntity in DashBoardAccessRightsEntities)
                {
                    treeViewEntity.IsChecked = true;
                }

                foreach (TreeViewEntity treeViewEntity in ReportAccessRightsEntities)
                {
                    treeViewEntity.IsChecked = true;
                }

                foreach (TreeViewEntity treeViewEntity in GeneralAccessRightsEntities)
                {
                    treeViewEntity.IsChecked = true;
                }

                foreach (TreeViewEntity treeViewEntity in BIAccessRightsEntities)
                {
                    treeViewEntity.IsChecked = true;
                }

                foreach (TreeViewEntity treeViewEntity in MobileAccessRightsEntities)
                {
                    treeViewEntity.IsChecked = true;
                }


                if (!UserEntity.IsLockedOut)
                    IsAccountLockedEnabled = false;
            }
            else
                IsAccountLockedEnabled = true;

            // Handlers receive the new IsAdmin value before Save is recomputed; the call is
            // skipped when none is attached.
            if (eventAdminCheckChanged != null)
                eventAdminCheckChanged(UserEntity.IsAdmin);

            SetOKButtonEnabled();
        }
        #endregion

        #region SetOKButtonEnabled()

        /// <summary>
        /// This function will check whether all the mandatory information is available to enable the Save button 
        /// </summary>
        public void SetOKButtonEnabled()
        {
            #region SetDefault
            // Starts from false on every call, so each path below has to turn the button back on
            // explicitly.
            IsOKButtonEnabled = false;
            #endregion

            // Vendor visibility is decided first because SetRequiredlabel and the vendor check at
            // the end both read IsVendNameVisible.
            SetVendorPickerEnable();

            SetRequiredlabel();

            #region Enable Save button
            // Without a default location nothing below runs and Save stays disabled. The password
            // checks run only for a non-null password and update PasswordStrength,
            // IsNewPasswordValid and IsPasswordMatch even while other fields are still missing.
            if (UserEntity != null && UserEntity.LocName != null && UserEntity.LocName.Length > 0)
            {
                if (UserEntity.Password != null)
                {
                    ValidateNewPassword();

                    if (UserEntity.PasswordAgain != null)
                        ComparePasswords();
                }

                // Save needs a user name, a full name, and a password equal to its confirmation
                // under a case-sensitive comparison.
                if (UserEntity.UserName != null && UserEntity.UserName.Length > 0
                  && UserEntity.Name != null && UserEntity.Name.Length > 0
                  && UserEntity.Password != null
                  && UserEntity.PasswordAgain != null && string.Compare(UserEntity.Password, UserEntity.PasswordAgain, false) == 0)
                {
                    // A policy-valid, matching password enables Save at once; otherwise a password
                    // shorter than 20 characters shows the message from ShowErrorMessage and
                    // returns with Save off. Example: "abc" against a policy needing 8 characters
                    // returns with Save disabled.
                    if (IsNewPasswordValid && IsPasswordMatch)
                    {
                        ErrorMessage = "";
                        IsOKButtonEnabled = true;
                    }
                    else if (UserEntity.Password.Length < 20)
                    {
                        ShowErrorMessage();
                        IsOKButtonEnabled = false;
                        return;
                    }
                    #region Set OK button enabled if selected user have atleast one access right
                    // Save is also enabled when at least one right above Level 0 is ticked in any
                    // of the five tabs; these checks only ever set the flag, never clear it, and
                    // Level 0 nodes such as the BI headings do not count.
                    if (GeneralAccessRightsEntities.ToList().Where(a => a.Level > 0).Where(a => a.IsChecked == true).Count() > 0)
                        IsOKButtonEnabled = true;

                    if (BIAccessRightsEntities.ToList().Where(a => a.Level > 0).Where(a => a.IsChecked == true).Count() > 0)
                        IsOKButtonEnabled = true;

                    if (ReportAccessRightsEntities.ToList().Where(a => a.Level > 0).Where(a => a.IsChecked == true).Count() > 0)
                        IsOKButtonEnabled = true;

                    if (DashBoardAccessRightsEntities.ToList().Where(a => a.Level > 0).Where(a => a.IsChecked == true).Count() > 0)
                        IsOKButtonEnabled = true;

                    if (MobileAccessRightsEntities.ToList().Where(a => a.Level > 0).Where(a => a.IsChecked == true).Count() > 0)
                        IsOKButtonEnabled = true;

                    #endregion
                }

                // The vendor rule overrides everything above: while the vendor picker shows and no
                // vendor is chosen, Save stays off and the vendor marker is shown.
                if (IsVendNameVisible && string.IsNullOrEmpty(this.VendorName))
                {
                    IsOKButtonEnabled = false;
                    IsRequiredVendorVisible = true;
                }
            }
            #endregion
        }
        #endregion

        #region VendorLabel
        private string _requiredLabel;
        private bool _isRequiredUserNameVisible;
        private bool _isRequiredFullNameVisible;
        private bool _isRequiredPasswordVisible;
        private bool _isRequiredAgainPasswordVisible;
        private bool _isRequiredFieldsLabelVisible;
        private bool _isRequiredVendorVisible;

        /// <summary>
        /// Holds one message for the first missing field in a fixed order (user name, full name,
        /// password, confirmation, vendor), or an empty string when nothing is missing.
        /// </summary>
        public string RequiredLabel
        {
            get { return _requiredLabel; }
            set
            {
                _requiredLabel = value;
                this.RaisePropertyChanged(() => this.RequiredLabel);
            }
        }

        /// <summary>
        /// Each IsRequired flag marks one empty field on its own, so several markers can show at
        /// once while RequiredLabel names only the first.
        /// </summary>
        public bool IsRequiredUserNameVisible
        {
            get { return _isRequiredUserNameVisible; }
            set
            {
                _isRequiredUserNameVisible = value;
                this.RaisePropertyChanged(() => this.IsRequiredUserNameVisible);
            }
        }

        public bool IsRequiredFullNameVisible
        {
            get { return _isRequiredFullNameVisible; }
            set
            {
                _isRequiredFullNameVisible = value;
                this.RaisePropertyChanged(() => this.IsRequiredFullNameVisible);
            }
        }

        public bool IsRequiredPasswordVisible
        {
            get { return _isRequiredPasswordVisible; }
            set
            {
                _isRequiredPasswordVisible = value;
                this.RaisePropertyChanged(() => this.IsRequiredPasswordVisible);
            }
        }

        public bool IsRequiredAgainPasswordVisible
        {
            get { return _isRequiredAgainPasswordVisible; }
            set
            {
                _isRequiredAgainPasswordVisible = value;
                this.RaisePropertyChanged(() => this.IsRequiredAgainPasswordVisible);
            }
        }

        public bool IsRequiredFieldsLabelVisible
        {
            get { return _isRequiredFieldsLabelVisible; }
            set
            {
                _isRequiredFieldsLabelVisible = value;
                this.RaisePropertyChanged(() => this.IsRequiredFieldsLabelVisible);
            }
        }

        /// <summary>
        /// Built from SystemVariables.PL_NameVendors on each read with no change notification, so
        /// it shows the value current when the binding reads it.
        /// </summary>
        public string MobileExpenseHeader
        {
            get
            {
                return "Mobile Expense " + SystemVariables.PL_NameVendors;
            }
        }

        public bool IsRequiredVendorVisible
        {
            get { return _isRequiredVendorVisible; }
            set
            {
                _isRequiredVendorVisible = value;
                this.RaisePropertyChanged(() => this.IsRequiredVendorVisible);
            }
        }

        public string MobileExpenseToolTip
        {
            get
            {
                return "This " + SystemVariables.PL_NameVendors + " will be used when processing Expense Claims on the Mobile Device.";
            }
        }

        #region SetRequiredLabel()
        /// <summary>
        /// This function sets the Required labels that should appear if the collection is empty.
        /// </summary>
        public void SetRequiredlabel()
        {
            // Returns when no form entity exists, leaving the previous flags and label untouched;
            // otherwise it resets the label and recomputes every flag from UserEntity and the
            // vendor state.
            try
            {
                if (UserEntity == null)
                    return;
                RequiredLabel = string.Empty;
                IsRequiredUserNameVisible = string.IsNullOrEmpty(UserEntity.UserName);
                IsRequiredFullNameVisible = string.IsNullOrEmpty(UserEntity.Name);
                IsRequiredPasswordVisible = string.IsNullOrEmpty(UserEntity.Password);
                IsRequiredAgainPasswordVisible = string.IsNullOrEmpty(UserEntity.PasswordAgain);
                IsRequiredVendorVisible = IsVendNameVisible && string.IsNullOrEmpty(VendorName);

                if (IsRequiredUserNameVisible == true)
                    RequiredLabel = "* User Name Required";
                else if (IsRequiredFullNameVisible == true)
                    RequiredLabel = "* Full Name Required";
                else if (IsRequiredPasswordVisible == true)
                    RequiredLabel = "* Password Required";
                else if (IsRequiredAgainPasswordVisible == true)
                    RequiredLabel = "* Again Password Required";
                else if (IsRequiredVendorVisible == true)
                    RequiredLabel = "* Mobile Expense " + SystemVariables.PL_NameVendors + " Required";
            }
            catch (Exception error)
            {
                ErrorDialog.ShowDialog(error, false);
            }
        }
        #endregion

        #endregion

        /// <summary>
        /// Only two messages exist, and the space message wins when both flags are set because it
        /// is assigned last; other policy failures, such as too few digits, leave ErrorMessage
        /// empty.
        /// </summary>
        private void ShowErrorMessage()
        {
            ErrorMessage = "";
            if (IsPasswordMatchError)
            {
                ErrorMessage = $"The Confirm password does not match.";
            }
            if (IsSpaceError)
            {
                ErrorMessage = $"No space is allowed in password.";
            }
        }
        void GetPasswordPolicyForValidation()
        {
            try
            {
                // Called once from the constructor. PolicyText is appended with +=, so a second
                // call would add a second copy of each line. Example: MinLength 8 and MaxLength 16
                // produce the line "- 8-16 characters.". A null policy leaves PolicyText unset.
                passwordPolicyEntity = _resetPasswordDB.GetPasswordPolicyForValidation();
                if (passwordPolicyEntity != null)
                {
                    PolicyText += "- No space allowed." + Environment.NewLine;
                    PolicyText += $"- {passwordPolicyEntity.MinLength}-{passwordPolicyEntity.MaxLength} characters." + Environment.NewLine;
                    PolicyText += $"- At least {passwordPolicyEntity.NoOfUppercaseLetters} uppercase character(s)." + Environment.NewLine;
                    PolicyText += $"- At least {passwordPolicyEntity.NoOfSpecialLetters} special character(s)." + Environment.NewLine;
                    PolicyText += $"- At least {passwordPolicyEntity.NoOfDigits} digit(s)." + Environment.NewLine;
                }
            }
            catch (Exception error)
            {
                ErrorDialog.ShowDialog(error, false);
            }
        }

        public void ComparePasswords()
        {
            // An empty or blank confirmation counts as no match but sets no error flag, so no
            // message shows until something is typed; a typed confirmation must equal the
            // password, case-sensitive, to set IsPasswordMatch.
            IsPasswordMatchError = false;
            if (string.IsNullOrWhiteSpace(UserEntity.PasswordAgain))
            {
                IsPasswordMatch = false;
                return;
            }
            else if (string.Compare(UserEntity.Password, UserEntity.PasswordAgain) != 0)
            {
                IsPasswordMatchError = true;
                IsPasswordMatch = false;
                return;
            }
            else
                IsPasswordMatch = true;
        }
        public void ValidateNewPassword()
        {
            // Scores up to four checks: length within MinLength to MaxLength inclusive, and at
            // least the policy's count of uppercase letters, numeric characters and characters
            // that are neither letter nor digit. Example: with 8 to 12 characters, 2 uppercase, 1
            // digit and 1 special required, "Passw0rd!" passes length, digit and special but has
            // one uppercase, so it scores 3 and shows 75. A blank password or missing policy
            // scores 0.
            decimal ValidationScore = 0.0M;
            IsSpaceError = false;

            if (!string.IsNullOrWhiteSpace(UserEntity.Password) && passwordPolicyEntity != null)
            {
                if (UserEntity.Password.Length >= passwordPolicyEntity.MinLength && UserEntity.Password.Length <= passwordPolicyEntity.MaxLength)
                {
                    ValidationScore += 1.0M;
                }
                int numberOfDigits = 0;
                int numberOfUppercase = 0;
                int numberOfSpecialChars = 0;

                foreach (char character in UserEntity.Password)
                {
                    // Whitespace stops the scan at once, so characters after the first space are
                    // not counted; the space error alone makes the password invalid whatever the
                    // score.
                    if (Char.IsWhiteSpace(character))
                    {
                        IsSpaceError = true;
                        IsNewPasswordValid = false;
                        break;
                    }
                    if (Char.IsUpper(character))
                    {
                        numberOfUppercase += 1;
                    }
                    if (Char.IsNumber(character))
                    {
                        numberOfDigits += 1;
                    }
                    if (!Char.IsLetterOrDigit(character))
                    {
                        numberOfSpecialChars += 1;
                    }
                }

                if (numberOfUppercase >= passwordPolicyEntity.NoOfUppercaseLetters)
                {
                    ValidationScore += 1.0M;
                }

                if (numberOfDigits >= passwordPolicyEntity.NoOfDigits)
                {
                    ValidationScore += 1.0M;
                }

                if (numberOfSpecialChars >= passwordPolicyEntity.NoOfSpecialLetters)
                {
                    ValidationScore += 1.0M;
                }
            }
            PasswordStrength = (ValidationScore / totalPasswordValidations) * 100.0M;

            // Valid needs the full score and no space; PasswordStrength above is still set for a
            // password with a space, so the meter shows its partial score.
            IsNewPasswordValid = !IsSpaceError && ValidationScore == totalPasswordValidations;
        }
        public bool BIIntelligenceEnable(bool isEdit = false)
        {
            // In add mode it returns true; when editing it is true only if a General node above
            // Level 0 in the "Business Intelligence" group is ticked.
            if (isEdit == true)
            {
                if (GeneralAccessRightsEntities.ToList().Where(a => a.Level > 0 && a.Group == "Business Intelligence").Where(a => a.IsChecked == true).Count() > 0)
                    return true;
                else
                    return false;
            }
            else
                return true;
        }

        #region Report access right groups
        /// <summary>
        /// The six arrays map Report tab node Ids to summary flags: SaveUserDetails sets APPR,
        /// ARRR, IR, WR, POSR or BR to true when any ticked Report node's Id appears in the
        /// matching array, and false otherwise. A report node missing from every array changes no
        /// summary flag.
        /// </summary>
        private static readonly string[] APReportIDs = new string[]
        {
            "APPRFin", "APPRFinVendorAged", "APPRTran", "APPRTranVendorPurchases", "APPRTranInvoiceDocs", "APPRTranPendingPurchaseOrders",
            "APPRTranPendingPurchaseReq", "APPRTranVendorTran", "APPendingPayApprovals", "APPRTranVendAccrual", "APPRTranBulkRFQ", "APPRLists",
            "APPRListsVendors", "APPRListsContacts", "APTransactionsReports", "APPaymentsReports", "APETIMSPurchasesTrans"
        };

        private static readonly string[] ARReportIDs = new string[]
        {
            "ARRRFin", "ARRRFinCustAged", "ARRRFinCallSheet", "ARRRFinCustStatements", "ARRRFinSalesStatements", "ARRRFinOrderStatement",
            "ARRRFinInvoiceGP", "ARRRFinCustProfiability", "ARRRFinCustSalesTargets", "ARRRFinCustSalesTrends", "ARRRFinSPPerf", "ARRRFinSPTargets",
            "ARRRTran", "ARRRTranCustSales", "ARRRTranSalesSummary", "ARRRTranSPSales", "ARRRTranSPMissing", "ARRRTranInvoiceDocs",
            "ARRRTranCashUp", "ARRRTranPendingSalesOrders", "ARRRTranCancelSalesDocs", "ARRRTranClosedSalesOrders", "ARRRTranCredits", "ARRRTranCustTran",
            "ARRRTranOpenQuotes", "ARRRTranMatrixTypeChangeLog", "ARRRTranCustAccrual", "ARRRecurringInvoice", "ARRContractExpiry", "ARRContractReconciliation",
            "ARRRLists", "ARRRListsPricelist", "ARRRListsCustomers", "ARRRListsSalesPersons", "ARRRListsContactsList", "ARTransactionsReports",
            "ARReceiptsReports"
        };

        private static readonly string[] IRReportIDs = new string[]
        {
            "IRFin", "IRFinInvAged", "IRFinInvValuation", "IRFinLocSum", "IRFinInvLoc", "IRFinInvBin", "IRFinQuantity", "IRFinQuantityLoc",
            "IRFinInvSalesTargets", "IRFinInvCostAnalysis", "IRTran", "IRTranInvSales", "IRTranInvTran", "IRTranInvLedger", "IRTranInvLedgerLoc",
            "IRTranInvEfficiency", "IRTranNegInvCorrections", "IRTranPricelistChangeLog", "IRTranSegInvMovement", "IRTranSegInvSales",
            "IRTranSerializedItemTracking", "IRTranLotNumberMovement", "IRListsAdjustments", "IRListsInvIntReq", "IRTranBillOfMaterials",
            "IRRepackaging", "IRLists", "IRListsPricing", "IRListsInventory", "IRListsStockCountSheets", "IRListsItemWhereUsed",
            "IRListsProductionSchedule", "ITransactionsReports", "ISalesReports", "IBTGoodsInTransitReport"
        };

        private static readonly string[] WOReportIDs = new string[]
        {
            "WROrders", "WROrdersPendingPurchaseOrders", "WROrdersPendingSalesOrders"
        };

        private static readonly string[] POSReportIDs = new string[]
        {
            "POSRFin", "POSRFinDrawerClosing", "POSRFinCashierVariance", "POSRLists", "POSRListsCashDrawers"
        };

        private static readonly string[] BRReportIDs = new string[]
        {
            "BRProj", "BRProjTender", "BRProjAlloc", "BRProjMissingAllow", "BRProjSalesMatrix", "BRProjPurchMatrix", "BRProjCombinedMatrix",
            "BRProjActvsBudget", "BRProjClaimStatement", "BRAdmin", "BRAdminHistory"
        };
        #endregion

        #region SaveUserDetails()

        /// <summary>
        /// This function will Save / Update User Details to the database if its new, if its for an existing user all the information will be updated in the database for that user
        /// </summary>
        public async void SaveUserDetails()
        {

            try
            {
                #region Encrypt
                // A new user's password is hashed; an edited user's only when it differs from
                // OldPassword, so an untouched stored value is saved unchanged instead of being
                // hashed a second time.
                if (IsEdit == false)
                    UserEntity.Password = EncryptPassword();
                else
                {
                    if (string.Compare(UserEntity.Password, OldPassword, false) != 0)
                        UserEntity.Password = EncryptPassword();
                }
                #endregion

                #region Validation

                // Placeholder entries from the combo boxes become stored values: a "- None -"
                // sales person becomes null, and a "- None -" department becomes an empty code
                // with a null numeric department.
                if (UserEntity.SalesName == "- None -" || UserEntity.SalesName == null)
                    UserEntity.SalesName = null;

                if (UserEntity.ARDepartment == "- None -" || UserEntity.ARDepartment == null)
                {
                    UserEntity.ARDepartment = "";
                    UserEntity.ARDept = null;
                }
                else
                {
                    // A chosen department keeps only its first four characters, the code, which is
                    // then parsed to int. Example: "1001 Sales" saves ARDepartment "1001" and
                    // ARDept 1001.
                    UserEntity.ARDepartment = !string.IsNullOrEmpty(UserEntity.ARDepartment) ? UserEntity.ARDepartment.Substring(0, 4) : string.Empty;
                    if (!string.IsNullOrEmpty(UserEntity.ARDepartment))
                    {
                        UserEntity.ARDept = Convert.ToInt32(UserEntity.ARDepartment);
                    }
                }

                if (UserEntity.APDepartment == "- None -" || UserEntity.APDepartment == null)
                {
                    UserEntity.APDepartment = "";
                    UserEntity.APDept = null;
                }
                else
                {
                    // Same conversion as the AR department, writing APDepartment and APDept.
                    UserEntity.APDepartment = !string.IsNullOrEmpty(UserEntity.APDepartment) ? UserEntity.APDepartment.Substring(0, 4) : string.Empty;
                    if (!string.IsNullOrEmpty(UserEntity.APDepartment))
                    {
                        UserEntity.APDept = Convert.ToInt32(UserEntity.APDepartment);
                    }
                }
                if (string.IsNullOrWhiteSpace(UserEntity.SelectedDefaultCompanyLocation) || UserEntity.SelectedDefaultCompanyLocation == "- None -")
                {
                    UserEntity.SelectedDefaultCompanyLocation = "";
                }

                // Only new users get LastLogin set to the current time; edits keep the loaded
                // value.
                if (IsEdit == false)
                    UserEntity.LastLogin = DateTime.Now;
                #endregion

                #region Save/Update GeneralAccessRightsEntities

                // Tick states are written back onto UserEntity by reflection into the property
                // named by each node Id; nodes without a matching property are skipped. The BI
                // tree is not written here because SaveBIAccessRights stores it separately below.
                foreach (TreeViewEntity treeViewEntity in GeneralAccessRightsEntities)
                {
                    if (UserEntity.GetType().GetProperty(treeViewEntity.Id) != null)
                        UserEntity.GetType().GetProperty(treeViewEntity.Id).SetValue(UserEntity, treeViewEntity.IsChecked);
                }

                foreach (TreeViewEntity treeViewEntity in ReportAccessRightsEntities)
                {
                    if (UserEntity.GetType().GetProperty(treeViewEntity.Id) != null)
                    {
                        UserEntity.GetType().GetProperty(treeViewEntity.Id).SetValue(UserEntity, treeViewEntity.IsChecked);
                    }
                }

                foreach (TreeViewEntity treeViewEntity in DashBoardAccessRightsEntities)
                {
                    if (UserEntity.GetType().GetProperty(treeViewEntity.Id) != null)
                        UserEntity.GetType().GetProperty(treeViewEntity.Id).SetValue(UserEntity, treeViewEntity.IsChecked);
                }

                foreach (TreeViewEntity treeViewEntity in MobileAccessRightsEntities)
                {
                    if (UserEntity.GetType().GetProperty(treeViewEntity.Id) != null)
                        UserEntity.GetType().GetProperty(treeViewEntity.Id).SetValue(UserEntity, treeViewEntity.IsChecked);
                }

                // Each summary flag is recomputed on every save, so unticking the last ticked
                // report of a group clears that group's flag.
                if (ReportAccessRightsEntities.Where(a => APReportIDs.Contains(a.Id) && a.IsChecked).Count() > 0)
                    UserEntity.APPR = true;
                else
                    UserEntity.APPR = false;

                if (ReportAccessRightsEntities.Where(a => ARReportIDs.Contains(a.Id) && a.IsChecked).Count() > 0)
                    UserEntity.ARRR = true;
                else
                    UserEntity.ARRR = false;

                if (ReportAccessRightsEntities.Where(a => IRReportIDs.Contains(a.Id) && a.IsChecked).Count() > 0)
                    UserEntity.IR = true;
                else
                    UserEntity.IR = false;

                if (ReportAccessRightsEntities.Where(a => WOReportIDs.Contains(a.Id) && a.IsChecked).Count() > 0)
                    UserEntity.WR = true;
                else
                    UserEntity.WR = false;

                if (ReportAccessRightsEntities.Where(a => POSReportIDs.Contains(a.Id) && a.IsChecked).Count() > 0)
                    UserEntity.POSR = true;
                else
                    UserEntity.POSR = false;

                if (ReportAccessRightsEntities.Where(a => BRReportIDs.Contains(a.Id) && a.IsChecked).Count() > 0)
                    UserEntity.BR = true;
                else
                    UserEntity.BR = false;

                #endregion

                #region Mobile Expense
                if (!string.IsNullOrEmpty(VendorName))
                    UserEntity.VendName = VendorName;
                else
                    UserEntity.VendName = string.Empty;//Clear if no vendor selected.
                #endregion

                #region Save/Update User
                // IsEdit selects update versus insert; a copy is inserted as a new user because
                // CopyUser sets IsEdit to false.
                if (IsEdit)
                    await _userdb.EditUserDetails(UserEntity);
                else
                    await _userdb.SaveUserDetails(UserEntity);
                #endregion


                #region Temp Rename Currency
                // Restores the "#CURRENCY#" token that BindBITreeView replaced, so saved titles
                // keep the token rather than the displayed symbol.
                foreach (var entity in BIAccessRightsEntities)
                {
                    if (entity.Title.Contains(" " + SystemVariables.PL_HomeCurrencySymbol + " "))
                    {
                        entity.Title = entity.Title.Replace(" " + SystemVariables.PL_HomeCurrencySymbol + " ", "#CURRENCY#");
                    }
                }
                #endregion
                // BI rights are saved after the user record, keyed by UserName.
                await _userdb.SaveBIAccessRights(BIAccessRightsEntities, UserEntity.UserName);

                // Only ticked accounts are saved; with none ticked, the user's account
                // restrictions are deleted instead.
                if (SegmentAccountEntities.Where(a => a.IsChecked == true).Count() > 0)
                    await _userdb.SaveAccountsSec(new ObservableCollection<SegmentAccountEntity>(SegmentAccountEntities.Where(a => a.IsChecked == true).ToList()), UserEntity.UserName);
                else
                    await _userdb.DeleteAccountsSec(UserEntity.UserName);

                // The helper is created on every save, even when the checks below skip the
                // request.
                KenyaTaxHelper kenyaTaxHelper = new KenyaTaxHelper();
                // The branch request is sent only when ESD is enabled, ESDCountry is the Kenya
                // enum name and the helper's configuration type equals 2. At this point
                // UserEntity.Password holds the hash computed above, or the unchanged loaded value
                // when editing without a new password.
                if (_defaultOptions.IsESDEnabled == true)
                {
                    if (_defaultOptions.ESDCountry == $"{CountryTeleCodesEnum.Kenya}"
                    && kenyaTaxHelper != null && kenyaTaxHelper.kenyaESDSettings != null
                    && kenyaTaxHelper.kenyaESDSettings.KenyaConfigurationType == 2)
                    {
                        if (UserEntity != null && kenyaTaxHelper != null && kenyaTaxHelper.kenyaESDSettings != null)
                        {
                            KenyaUserBranchRequestEntity kenyaUserBranchRequestEntity = new KenyaUserBranchRequestEntity();
                            kenyaUserBranchRequestEntity.userId = UserEntity.UserName;
                            kenyaUserBranchRequestEntity.userNm = UserEntity.UserName;
                            kenyaUserBranchRequestEntity.pwd = UserEntity.Password;
                            kenyaUserBranchRequestEntity.adrs = UserEntity.SelectedDefaultCompanyLocation;
                            kenyaUserBranchRequestEntity.cntc = "";
                            kenyaUserBranchRequestEntity.authCd = "";
                            kenyaUserBranchRequestEntity.remark = "";
                            kenyaUserBranchRequestEntity.useYn = "Y";
                            kenyaUserBranchRequestEntity.regrNm = "Admin";
                            kenyaUserBranchRequestEntity.regrId = "Admin";
                            kenyaUserBranchRequestEntity.modrNm = "Admin";
                            kenyaUserBranchRequestEntity.modrId = "Admin";
                            kenyaTaxHelper.KenyaSendUserLocationDetails(kenyaUserBranchRequestEntity);
                        }
                    }
                }

                // Closing and reloading happen only when every step above finished without an
                // exception; the reload also recounts AdminCount.
                CloseAddForm();
                await GetUsersList();
            }
            catch (Exception error)
            {
                ErrorDialog.ShowDialog(error, false);
                // On failure the form stays open and its password field gets back the plain text
                // that EncryptPassword captured.
                UserEntity.Password = _password;
            }
        }
        #endregion

        #region EncryptPassword()
        /// <summary>
        /// This function will encrpt the password before saving to the database or checking with database
        /// </summary>
        /// <returns></returns>
        public string EncryptPassword()
        {
            // Stores the plain text first so a failed save can restore it. The text is encoded as
            // UTF-16 little-endian bytes, hashed with SHA-384 and returned as Base64, so the
            // result is a 64-character string from 48 bytes and the same password gives the same
            // string each time.
            _password = UserEntity.Password;
            UnicodeEncoding unicodeEncoding = new UnicodeEncoding();
            byte[] pchBytes = unicodeEncoding.GetBytes(UserEntity.Password);
            SHA384Managed sha384Managed = new SHA384Managed();
            byte[] pbytPassword = sha384Managed.ComputeHash(pchBytes);
            return Convert.ToBase64String(pbytPassword);
        }
        #endregion

        #region CloseAddForm()

        /// <summary>
        /// This function will close the Add/Edit User common user control
        /// </summary>
        public void CloseAddForm()
        {
            if (eventCloseAddForm != null)
                eventCloseAddForm();
        }
        #endregion

        #region DeleteUser()
        /// <summary>
        ///  This function will delete the selected user from the database
        /// </summary>
        private async void DeleteUser(bool isKeyPressed = false)
        {
            try
            {
                // With isKeyPressed true a Yes/No confirmation is shown and No cancels; with false
                // the user is deleted without asking. Only a selection with a UserName is deleted,
                // followed by a full reload.
                if (isKeyPressed && MessageBox.Show(SystemVariables.Deleteconfirmation, SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.No)
                    return;
                if (SelectedUserEntity != null && SelectedUserEntity.UserName != null)
                {
                    await _userdb.DeleteUser(SelectedUserEntity.UserName);
                    await GetUsersList();
                }
            }
            catch (Exception error)
            {
                ErrorDialog.ShowDialog(error, false);
            }
        }
        #endregion

        #region CopyUser()
        /// <summary>
        /// This function will copy the details like Segment accounts, Pricelist etc for the selected user from the database and open the common user control and bind the data for the users to modify
        /// </summary>
        public async void CopyUser()
        {
            // Prepares an add form seeded from SelectedUserEntity: admin flag, location, sales
            // person, departments and default company location are copied, while user name, full
            // name and password start empty and must be entered. IsEdit false with _isCopyUser
            // true makes the trees and secured accounts load the source user's ticks, and saving
            // inserts a new user.
            if (SelectedUserEntity != null && SelectedUserEntity.UserName != null)
            {
                // Clearing the search runs DoSearch through the setter, restoring the full list
                // before the form opens.
                SearchText = string.Empty;
                IsEdit = false;
                _isCopyUser = true;
                IsUserNameEnabled = true;
                UserEntity = new UserEntity();
                UserEntity.SelectedSegmentIndex = 0;
                UserEntity.SelectedSegmentCodeIndex = 0;
                UserEntity.IsAdmin = SelectedUserEntity.IsAdmin;
                UserEntity.LocName = SelectedUserEntity.LocName;
                UserEntity.ARDepartment = SelectedUserEntity.ARDepartment;
                UserEntity.SelectedDefaultCompanyLocation = SelectedUserEntity.SelectedDefaultCompanyLocation;
                UserEntity.APDepartment = SelectedUserEntity.APDepartment;
                UserEntity.SalesName = SelectedUserEntity.SalesName;
                if (UserEntity.SalesName == null || UserEntity.SalesName.Length == 0)
                    UserEntity.SalesName = "- None -";

                UserEntity.ARDepartment = "- None -";
                UserEntity.APDepartment = "- None -";
                // Departments are matched by comparing the source's numeric code with the first
                // four characters of each list entry; with no match the "- None -" placeholder
                // stays. Example: ARDept 1001 selects "1001 Sales".
                foreach (string item in DepartmentsList)
                {
                    if (SelectedUserEntity.ARDept.ToString() == item.Substring(0, 4))
                        UserEntity.ARDepartment = item;

                    if (SelectedUserEntity.APDept.ToString() == item.Substring(0, 4))
                        UserEntity.APDepartment = item;
                }

                if (string.IsNullOrWhiteSpace(UserEntity.SelectedDefaultCompanyLocation))
                {
                    UserEntity.SelectedDefaultCompanyLocation = "- None -";
                }

                // The loads are awaited in order except SegmentCodeIndexChanged, which is async
                // void and may finish after the form opens. The BI tree is fetched with the source
                // user name, and statistics stay zero because IsEdit is false.
                await GetAccessRightsDisplayData(isCopyUser: true);
                await BindBITreeView(SelectedUserEntity.UserName);
                await GetSegmentsList();
                await GetSalesPersonsList();
                await GetUserStatastics();
                SegmentCodeIndexChanged();

                // Raises the event with false, so the view treats the copy as a new user.
                if (eventOpenAddForm != null)
                    eventOpenAddForm(false);
            }
        }
        #endregion

        #region OpenAddForm()
        /// <summary>
        /// This function will open the common user control for user maintanence and bind the data for Adding new user or modifying the existing user
        /// </summary>
        /// <param name="isEditForm"></param>
        public async void OpenAddForm(bool isEditForm)
        {
            // Clearing the search first makes UserEntities the full list, which the edit lookup
            // and the first-user check below rely on. Every open also clears login history, resets
            // the strength meter and re-enables the Must Change, Account Locked and Admin
            // checkboxes before the mode-specific rules apply.
            SearchText = string.Empty;
            DBHistEntities.Clear();
            IsEdit = isEditForm;
            _isCopyUser = false;
            IsMustChangedEnabled = true;
            IsAccountLockedEnabled = true;
            IsAdminEnabled = true;
            PasswordStrength = 0.0M;
            if (isEditForm)
            {
                // In edit mode nothing happens, and no form opens, unless a user with a UserName
                // is selected.
                if (SelectedUserEntity != null && SelectedUserEntity.UserName != null)
                {
                    UserEntity = new UserEntity();
                    // The form edits the UserEntities item whose UserName matches, so the fresh
                    // entity on the previous line is discarded at once. PasswordAgain gets the
                    // stored password so the confirmation check passes without retyping, and
                    // OldPassword records it so an untouched password is not hashed again.
                    UserEntity = UserEntities.Where(a => a.UserName == SelectedUserEntity.UserName).FirstOrDefault();
                    UserEntity.PasswordAgain = SelectedUserEntity.Password;
                    UserEntity.SelectedSegmentIndex = 0;
                    UserEntity.SelectedSegmentCodeIndex = 0;
                    OldPassword = UserEntity.Password;
                    // A user already flagged MustChange keeps the flag because its checkbox is
                    // disabled. An admin who is not locked out cannot be locked, and the Admin box
                    // is disabled when editing one's own account or the only admin, so that admin
                    // flag cannot be cleared here.
                    if (UserEntity.MustChange == true)
                        IsMustChangedEnabled = false;
                    if (UserEntity.IsAdmin == true)
                    {
                        if (UserEntity.IsLockedOut == false)
                            IsAccountLockedEnabled = false;

                        if (string.Compare(UserEntity.UserName, CommonProperties.PL_oCurrentUser.UserName) == 0
                            || AdminCount == 1)
                            IsAdminEnabled = false;
                    }
                    // The trees load before the lookup lists and statistics;
                    // SegmentCodeIndexChanged runs without being awaited and may finish after the
                    // form opens.
                    await GetAccessRightsDisplayData();
                    await BindBITreeView(SelectedUserEntity.UserName);
                    IsUserNameEnabled = false;
                    await GetSalesPersonsList();
                    await GetSegmentsList();
                    await GetUserLoginHistory();
                    await GetUserStatastics();
                    SegmentCodeIndexChanged();

                    // Department names are mapped after the lists load, by matching the stored
                    // numeric codes against the first four characters of each entry and falling
                    // back to "- None -".
                    UserEntity.ARDepartment = "- None -";
                    UserEntity.APDepartment = "- None -";
                    foreach (string item in DepartmentsList)
                    {
                        if (UserEntity.ARDept.ToString() == item.Substring(0, 4))
                            UserEntity.ARDepartment = item;

                        if (UserEntity.APDept.ToString() == item.Substring(0, 4))
                            UserEntity.APDepartment = item;
                    }
                    if (UserEntity.SalesName == null || UserEntity.SalesName.Length == 0)
                        UserEntity.SalesName = "- None -";

                    if (string.IsNullOrWhiteSpace(UserEntity.SelectedDefaultCompanyLocation))
                    {
                        UserEntity.SelectedDefaultCompanyLocation = "- None -";
                    }

                    // Setting VendorName may re-run SetOKButtonEnabled through its setter;
                    // GetVendorDescription is async void and fills VendorDesc later.
                    VendorName = UserEntity.VendName;
                    GetVendorDescription();
                    SetOKButtonEnabled();
                    if (eventOpenAddForm != null)
                        eventOpenAddForm(isEditForm);
                }
            }
            else
            {
                // Add mode starts every combo box on its placeholder, empties the vendor fields
                // and loads the BI tree with an empty user name.
                UserEntity = new UserEntity();
                IsUserNameEnabled = true;
                UserEntity.ARDepartment = "- None -";
                UserEntity.APDepartment = "- None -";
                UserEntity.SalesName = "- None -";
                UserEntity.SelectedDefaultCompanyLocation = "- None -";
                UserEntity.SelectedSegmentIndex = 0;
                UserEntity.SelectedSegmentCodeIndex = 0;

                VendorDesc = string.Empty;
                VendorName = string.Empty;
                await GetAccessRightsDisplayData();
                await BindBITreeView("");

                // With no users loaded, the new user is forced to be an admin: the box is ticked
                // and disabled, and AdminCheckChanged ticks every right.
                if (UserEntities.Count() == 0)
                {
                    UserEntity.IsAdmin = true;
                    IsAdminEnabled = false;
                    AdminCheckChanged();
                }

                await GetSegmentsList();
                await GetSalesPersonsList();
                await GetUserStatastics();
                SegmentCodeIndexChanged();
                // A new user gets the first allowed default location, which SetOKButtonEnabled
                // requires before Save can be enabled; with no locations Save stays off.
                if (DefaultLocationList.Count > 0)
                {
                    UserEntity.LocName = DefaultLocationList[0];
                }
                SetOKButtonEnabled();

                if (eventOpenAddForm != null)
                    eventOpenAddForm(isEditForm);
            }
        }
        #endregion

        #region GetVendorDescription()
        /// <summary>
        /// Get vendors description for selected vendor code.
        /// </summary>
        private async void GetVendorDescription()
        {
            try
            {
                // Clears the old description first, so a blank VendorName or a failed lookup
                // leaves no stale text; as async void, callers do not wait for the result.
                VendorDesc = string.Empty;

                if (!string.IsNullOrWhiteSpace(this.VendorName))
                    VendorDesc = await _userdb.GetVendorDescription(VendorName: this.VendorName);
            }
            catch (Exception error)
            {
                ErrorDialog.ShowDialog(error, false);
            }
        }
        #endregion

        #region SetVendorPickerEnable()
        /// <summary>
        /// Show/hide vendor pickers.
        /// </summary>
        private void SetVendorPickerEnable()
        {
            try
            {
                if (this.MobileAccessRightsEntities == null)
                    return;

                // The picker shows only when the mobile node with Id "IsMobileExpenseClaims" is
                // ticked and the first company option's intUserTrackingActivate equals 1; a
                // missing node reads as false through FirstOrDefault. Otherwise the vendor name
                // and description are cleared, so hiding the picker discards any chosen vendor.
                var isChecked = this.MobileAccessRightsEntities
                                    .Where(s => s.Id == "IsMobileExpenseClaims")
                                    .Select(s => s.IsChecked)
                                    .FirstOrDefault();

                int trackingOption = 0;
                if (CompanyOptionsFields != null && CompanyOptionsFields.Count > 0)
                    trackingOption = CompanyOptionsFields[0].intUserTrackingActivate;

                if (isChecked == true && trackingOption == 1)
                {
                    this.IsVendNameVisible = true;
                }
                else
                {
                    this.IsVendNameVisible = false;
                    this.VendorName = string.Empty;
                    this.VendorDesc = string.Empty;
                }
            }
            catch (Exception error)
            {
                ErrorDialog.ShowDialog(error, false);
            }
        }
        #endregion

        #region OpenVendorPicker()
        /// <summary>
        /// Open vendors picker dialog.
        /// </summary>
        public void OpenVendorPicker()
        {
            try
            {
                // The picker form type is found by name and used through reflection:
                // Activator.CreateInstance needs a public parameterless constructor, and the
                // string returned by the parameterless OpenVendorPicker method becomes VendorName.
                // If the type or method is not found, VendorName keeps its value.
                var type = CommonFunction.GetPalladiumWinForm("clWPFOptions");
                if (type != null)
                {
                    var instance = Activator.CreateInstance(type);
                    MethodInfo method = type.GetMethod("OpenVendorPicker");
                    if (method != null)
                    {
                        var output = (string)method.Invoke(instance, null);
                        this.VendorName = output;
                    }
                }

                if (!string.IsNullOrEmpty(this.VendorName))
                    GetVendorDescription();
            }
            catch (Exception error)
            {
                ErrorDialog.ShowDialog(error, false);
            }
        }
        #endregion

        #region DoSearch
        public void DoSearch()
        {
            try
            {
                // Matching is a case-insensitive substring test on UserName or Name, done by
                // lowering both sides. Example: "ad" matches users named "Admin" and "Brad". An
                // empty search copies the whole list back. Each result replaces UserEntities,
                // which rebuilds both grouped views.
                if (_userList == null)
                    return;

                if (!string.IsNullOrEmpty(SearchText))
                {
                    UserEntities = new ObservableCollection<UserEntity>
                    (
                        _userList.Where(s => s.UserName.ToLower().Contains(SearchText.ToLower()) || s.Name.ToLower().Contains(SearchText.ToLower())).ToList()
                    );
                }
                else
                {
                    UserEntities = new ObservableCollection<UserEntity>(_userList);
                }
            }
            catch (Exception error)
            {
                ErrorDialog.ShowDialog(error, false);
            }
        }

        private string _searchText;
        public string SearchText
        {
            get
            {
                return _searchText;
            }
            set
            {
                _searchText = value;
                this.RaisePropertyChanged(() => this.SearchText);
                // Every change filters at once; no delay or minimum length applies.
                this.DoSearch();
            }
        }

        private int _selectedUserTab;
        public int SelectedUserTab
        {
            get
            {
                return _selectedUserTab;
            }
            set
            {
                _selectedUserTab = value;
                this.RaisePropertyChanged(() => this.SelectedUserTab);
                // Switching tabs clears the selection, so edit, copy and delete do nothing until a
                // user is selected again.
                this.SelectedUserEntity = null;
            }
        }

        #endregion
        #endregion
    }
}
