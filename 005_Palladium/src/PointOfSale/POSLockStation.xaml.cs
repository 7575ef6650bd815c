/*
 * Lock-screen dialog bound to the shared dashboard view model. It clears the view model's lock
 * password and focuses the password box when opened, and it closes when the view model raises its
 * close request, but only while the box holds text. The lock button is enabled only while there is
 * text. On touchscreen stations the on-screen keyboard is shown while the box has focus. Choosing
 * to change users leaves a flag set on the view model before closing.
 */
using System.Windows;
using System.Windows.Input;
using DevExpress.Xpf.Editors;
using Palladium.Entities;
using Palladium.ViewModels;
using Palladium.ViewModels.HelperClasses;
using Palladium.ViewModels.PointOfSale;
using Palladium.Views;

namespace Palladium.PointOfSale
{
    public partial class POSLockStation : ViewBase
    {
        private POSDashboardViewModel _posDashboardViewModel = null;
        public POSLockStation(POSDashboardViewModel posDashboardViewModel)
        {
            InitializeComponent();
            _posDashboardViewModel = posDashboardViewModel;
            this.DataContext = _posDashboardViewModel;

            _posDashboardViewModel.EventOpenPOSLockStationCloseForm += _posDashboardViewModel_EventOpenPOSLockStationCloseForm;
            // Starts each lock with an empty password so an earlier entry does not carry over into
            // this one.
            _posDashboardViewModel.LockStationPassword = string.Empty;

            this.FontSize = CommonFunction.SetWindowResolutionFontStyle();
            txtPassword.Focus();
        }

        private void _posDashboardViewModel_EventOpenPOSLockStationCloseForm()
        {
            // While the box is empty, the close request is ignored and the station stays locked.
            if (txtPassword.Text.Length > 0)
            {
                Close();
            }
        }

        void btnCheckNow_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }

        private void txtPassword_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            if (txtPassword.Text.Length > 0)
                btnLock.IsEnabled = true;
            else
                btnLock.IsEnabled = false;
        }

        private void txtPassword_GotFocus(object sender, RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = Visibility.Visible;
                Keyboard.Height = CommonFunction.KeyboardHeight(true);
            }
        }

        private void txtPassword_LostFocus(object sender, RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = Visibility.Hidden;
                Keyboard.Height = CommonFunction.KeyboardHeight(false);
            }
        }
	
		private void btnChangeUsersLock_Click(object sender, RoutedEventArgs e)
        {
            // Set before Close so the flag is already on the view model when the window finishes
            // closing.
            _posDashboardViewModel.IsChangeUsersLockClick = true;
            Close();
        }
    }
}
