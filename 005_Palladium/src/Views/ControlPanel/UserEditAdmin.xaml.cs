/*
 * Modal form for adding or editing a user, bound to the view model it shares with the user manager
 * window. The constructor links five access-rights tree lists (system, BI, reports, dashboards,
 * mobile) to view-model collections and sets each first-column width. It routes every tree's check
 * change to the view model's OK-button update. The view model's admin-changed event turns the
 * trees' checkboxes off or on, and its close event closes the form. All of these handlers are
 * removed in OnClosing, because the view model outlives the form.
 */
using System.ComponentModel;
using System.Windows;
using Palladium.ViewModels.ControlPanel;

namespace Palladium.Views.ControlPanel
{
    /// <summary>
    /// Interaction logic for UserEditAdmin.xaml
    /// </summary>
    public partial class UserEditAdmin : ViewBase
    {
        bool _isEdit;
        UserViewModel _userViewModel;

        /// <summary>
        /// This constructor sets no view model, edit flag or tree data and only attaches the Loaded
        /// hook.
        /// </summary>
        public UserEditAdmin()
        {
            InitializeComponent();

            Loaded += WindowLoaded;
        }

        public UserEditAdmin(UserViewModel userViewModel, bool isEdit)
        {
            InitializeComponent();
            _userViewModel = userViewModel;
            _isEdit = isEdit;
            DataContext = _userViewModel;
            _userViewModel.eventAdminCheckChanged += new UserViewModel.dlgtAdminCheckChanged(UserViewModel_eventAdminCheckChanged);
            _userViewModel.eventCloseAddForm += new UserViewModel.dlgtCloseAddForm(UserViewModel_eventCloseAddForm);
            this.SystemUserTreeList.TreeViewEntities = userViewModel.GeneralAccessRightsEntities;
            this.SystemUserTreeList.FirstColumnWidth = 250;
            this.SystemUserTreeList.eventTreeViewCheckChanged += new Palladium.CustomControls.TreeListViewImage.dlgtTreeViewCheckChanged(SystemUserTreeList_eventTreeViewCheckChanged);
            this.BITreeList.TreeViewEntities = userViewModel.BIAccessRightsEntities; //BI Access
            this.BITreeList.FirstColumnWidth = 300;
            // The BI tree's enabled state is decided once here from the view model's rule for the
            // current mode and is not re-checked later.
            this.BITreeList.IsEnabled = _userViewModel.BIIntelligenceEnable(_isEdit);
            this.BITreeList.eventTreeViewCheckChanged += new Palladium.CustomControls.TreeListViewImage.dlgtTreeViewCheckChanged(BITreeList_eventTreeViewCheckChanged);
            this.ReportTreeList.TreeViewEntities = userViewModel.ReportAccessRightsEntities; //Reports Access
            this.ReportTreeList.FirstColumnWidth = 230;
            this.ReportTreeList.eventTreeViewCheckChanged += new Palladium.CustomControls.TreeListViewImage.dlgtTreeViewCheckChanged(ReportTreeList_eventTreeViewCheckChanged);
            this.DashboardsTreeList.TreeViewEntities = userViewModel.DashBoardAccessRightsEntities;
            this.DashboardsTreeList.FirstColumnWidth = 230;
            this.DashboardsTreeList.eventTreeViewCheckChanged += new Palladium.CustomControls.TreeListViewImage.dlgtTreeViewCheckChanged(DashboardsTreeList_eventTreeViewCheckChanged);
            this.MobileTreeList.TreeViewEntities = userViewModel.MobileAccessRightsEntities;
            this.MobileTreeList.FirstColumnWidth = 260;
            this.MobileTreeList.eventTreeViewCheckChanged += new Palladium.CustomControls.TreeListViewImage.dlgtTreeViewCheckChanged(MobileTreeList_eventTreeViewCheckChanged);
            // Applying the user's current admin flag at start means the trees match an existing
            // admin before any change event fires. For example, editing an admin user opens with
            // the checkboxes in all five trees disabled.
            UserViewModel_eventAdminCheckChanged(userViewModel.UserEntity.IsAdmin);
            Loaded += WindowLoaded;
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Each removal builds a new delegate for the same method, which still detaches the
            // earlier subscription.
            _userViewModel.eventAdminCheckChanged -= new UserViewModel.dlgtAdminCheckChanged(UserViewModel_eventAdminCheckChanged);
            _userViewModel.eventCloseAddForm -= new UserViewModel.dlgtCloseAddForm(UserViewModel_eventCloseAddForm);
            this.SystemUserTreeList.eventTreeViewCheckChanged -= new Palladium.CustomControls.TreeListViewImage.dlgtTreeViewCheckChanged(SystemUserTreeList_eventTreeViewCheckChanged);
            this.BITreeList.eventTreeViewCheckChanged -= new Palladium.CustomControls.TreeListViewImage.dlgtTreeViewCheckChanged(BITreeList_eventTreeViewCheckChanged);
            this.ReportTreeList.eventTreeViewCheckChanged -= new Palladium.CustomControls.TreeListViewImage.dlgtTreeViewCheckChanged(ReportTreeList_eventTreeViewCheckChanged);
            this.DashboardsTreeList.eventTreeViewCheckChanged -= new Palladium.CustomControls.TreeListViewImage.dlgtTreeViewCheckChanged(DashboardsTreeList_eventTreeViewCheckChanged);
            this.MobileTreeList.eventTreeViewCheckChanged -= new Palladium.CustomControls.TreeListViewImage.dlgtTreeViewCheckChanged(MobileTreeList_eventTreeViewCheckChanged);
            base.OnClosing(e);
        }

        /// <summary>
        /// All five tree handlers make the same call, so the OK button's state follows a rights
        /// change in any tree.
        /// </summary>
        void MobileTreeList_eventTreeViewCheckChanged()
        {
            _userViewModel.SetOKButtonEnabled();
        }

        void DashboardsTreeList_eventTreeViewCheckChanged()
        {
            _userViewModel.SetOKButtonEnabled();
        }

        void ReportTreeList_eventTreeViewCheckChanged()
        {
            _userViewModel.SetOKButtonEnabled();
        }

        void BITreeList_eventTreeViewCheckChanged()
        {
            _userViewModel.SetOKButtonEnabled();
        }

        void SystemUserTreeList_eventTreeViewCheckChanged()
        {
            _userViewModel.SetOKButtonEnabled();
        }

        void UserViewModel_eventCloseAddForm()
        {
            this.Close();
        }

        /// <summary>
        /// When isAdmin is true, checking is disabled in all five trees; when it is false, checking
        /// is enabled again.
        /// </summary>
        void UserViewModel_eventAdminCheckChanged(bool isAdmin)
        {
            this.SystemUserTreeList.IscheckBoxEnabled = !(isAdmin);
            this.BITreeList.IscheckBoxEnabled = !(isAdmin);
            this.ReportTreeList.IscheckBoxEnabled = !(isAdmin);
            this.DashboardsTreeList.IscheckBoxEnabled = !(isAdmin);
            this.MobileTreeList.IscheckBoxEnabled = !(isAdmin);
        }

        /// <summary>
        /// If a password has been entered, moving into the confirm box sets MustChange to true and
        /// sets IsMustChangedEnabled to false. If no password is set yet, nothing changes.
        /// </summary>
        void PasswordAgainTextBox_GotFocus(object sender, RoutedEventArgs e)
        {
            if (_userViewModel.UserEntity.Password != null)
            {
                _userViewModel.IsMustChangedEnabled = false;
                _userViewModel.UserEntity.MustChange = true;
            }
        }

        /// <summary>
        /// The view model's lost-focus handling runs only when the confirm value is not null.
        /// </summary>
        void PasswordAgainTextBox_LostFocus(object sender, RoutedEventArgs e)
        {
            if (_userViewModel.UserEntity.PasswordAgain != null)
            {
                _userViewModel.PasswordAgainLostFocus();
            }
        }
    }
}
