/*
 * Lock-station dialog that binds to the POSDashboardViewModel and reacts to its close request. The
 * constructor clears LockStationPassword and focuses the password box, and the Lock button is
 * enabled only while the box holds text. The view model's EventOpenPOSLockStationCloseForm closes
 * the window, but only when a password has been typed, so a request with an empty box keeps it
 * open. Focus on the password box or the combo box shows the on-screen keyboard on touchscreen
 * stations and hides it again on losing focus.
 */
namespace Palladium.PointOfSale
{
    using DevExpress.Xpf.Editors;
    using Palladium.CustomControls.Keyboard;
    using Palladium.Entities;
    using Palladium.ViewModels.HelperClasses;
    using Palladium.ViewModels.PointOfSale;
    using System.Windows;

    /// <summary>
    /// This class represents POSChangeUsersLockStation.
    /// </summary>
    public partial class POSChangeUsersLockStation : Palladium.Views.ViewBase
    {
        #region Fields
        private POSDashboardViewModel _posDashboardViewModel;
        #endregion

        #region Constructor
        /// <summary>
        /// Initializes a new instance of the <see cref="POSChangeUsersLockStation"/> class.
        /// </summary>
        /// <param name="posDashboardViewModel">POSDashboardViewModel </param>
        public POSChangeUsersLockStation(POSDashboardViewModel posDashboardViewModel)
        {
            this.InitializeComponent();
            this._posDashboardViewModel = posDashboardViewModel;
            this.DataContext = this._posDashboardViewModel;
            // Subscribed here so the view model can ask this window to close after it has handled
            // the password.
            this._posDashboardViewModel.EventOpenPOSLockStationCloseForm += new POSDashboardViewModel.DlgtOpenPOSLockStationCloseForm(_posDashboardViewModel_EventOpenPOSLockStationCloseForm);
            // Cleared so a password from an earlier lock does not carry into this one.
            this._posDashboardViewModel.LockStationPassword = string.Empty;
            this.FontSize = CommonFunction.SetWindowResolutionFontStyle();
            this.txtPassword.Focus();
        }
        #endregion

        private void _posDashboardViewModel_EventOpenPOSLockStationCloseForm()
        {
            // A close request that arrives while the box is empty is ignored.
            if (this.txtPassword.Text.Length > 0)
            {
                this.Close();
            }
        }

        #region Events
        /// <summary>
        /// Method to confirm
        /// </summary>
        /// <param name="sender">Object sent the event</param>
        /// <param name="e">Routing event argument</param>
        private void btnCheckNow_Click(object sender, RoutedEventArgs e)
        {
            // Setting DialogResult requires the window to have been opened with ShowDialog, and
            // WPF throws otherwise. The true value reaches the caller as the ShowDialog result.
            this.DialogResult = true;
            this.Close();
        }

        private void txtPassword_EditValueChanged(object sender, EditValueChangedEventArgs e)
        {
            // For example, typing one character enables Lock, and deleting it back to length 0
            // disables it again.
            if (this.txtPassword.Text.Length > 0)
            {
                this.btnLock.IsEnabled = true;
            }
            else
            {
                this.btnLock.IsEnabled = false;
            }
        }

        private void txtPassword_GotFocus(object sender, RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                this.Keyboard.Visibility = Visibility.Visible;
                this.Keyboard.Height = CommonFunction.KeyboardHeight(true);
            }
        }

        private void txtPassword_LostFocus(object sender, RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                this.Keyboard.Visibility = Visibility.Hidden;
                this.Keyboard.Height = CommonFunction.KeyboardHeight(false);
            }
        }

        private void ComboBoxEdit_GotFocus(object sender, RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                this.Keyboard.Visibility = Visibility.Visible;
                this.Keyboard.Height = CommonFunction.KeyboardHeight(true);
            }
        }

        private void ComboBoxEdit_LostFocus(object sender, RoutedEventArgs e)
        {
            if (MSysVariablesEntity.PL_POSTouchscreen)
            {
                this.Keyboard.Visibility = Visibility.Hidden;
                this.Keyboard.Height = CommonFunction.KeyboardHeight(false);
            }
        }
        /// <summary>
        /// Method to cancel
        /// </summary>
        /// <param name="sender">Object sent to the event</param>
        /// <param name="e">Routed event argument</param>
        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            this.Close();
        }

        #endregion Events
    }
}
