/*
 * Code-behind for an authorization prompt bound to an AuthorizationViewModel. The view model ends
 * the dialog through EventCloseForm, passing whether it succeeded, and that value becomes the
 * DialogResult. OnClosing removes the subscription. Choosing an entry in the list moves focus to
 * the password box. On touchscreen setups the password box's focus changes show and hide the
 * on-screen keyboard.
 */
using System.ComponentModel;
using System.Windows.Forms;
using Palladium.ViewModels;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.PointOfSale
{
    /// <summary>
    /// Interaction logic for AuthorizationPOS.xaml
    /// </summary>
    public partial class AuthorizationPOS : Views.ViewBase
    {
        AuthorizationViewModel _authorizationViewModel = null;
        public AuthorizationPOS(AuthorizationViewModel authorizationViewMode)
        {
            InitializeComponent();
            _authorizationViewModel = authorizationViewMode;
            _authorizationViewModel.EventCloseForm += AuthorizationViewModel_EventCloseForm; ;
            this.DataContext = _authorizationViewModel;
            this.FontSize = CommonFunction.SetWindowResolutionFontStyle();
        }

        private void AuthorizationViewModel_EventCloseForm(bool isOk)
        {
            // Setting DialogResult on a modal window also ends ShowDialog, which returns this
            // value to the caller.
            DialogResult = isOk;
            Close();
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            // The handler is removed so that the view model, which the caller owns, stops pointing
            // at a closed window.
            _authorizationViewModel.EventCloseForm -= AuthorizationViewModel_EventCloseForm;
            base.OnClosing(e);
        }

        private void PasswordBoxEdit_GotFocus(object sender, System.Windows.RoutedEventArgs e)
        {
            if (Entities.MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = System.Windows.Visibility.Visible;
                Keyboard.Height = CommonFunction.KeyboardHeight(true);
            }
        }

        private void PasswordBoxEdit_LostFocus(object sender, System.Windows.RoutedEventArgs e)
        {
            if (Entities.MSysVariablesEntity.PL_POSTouchscreen)
            {
                Keyboard.Visibility = System.Windows.Visibility.Hidden;
                Keyboard.Height = CommonFunction.KeyboardHeight(false);
            }
        }
        private void ListBox_SelectionChanged(object sender, System.Windows.Controls.SelectionChangedEventArgs e)
        {
            // Moving focus here raises PasswordBoxEdit_GotFocus. On a touchscreen, picking a list
            // entry therefore also brings up the keyboard for the password.
            txtPassword.Focus();
        }

        public void SetWindowStyle()
        {
            // Picks the font size from the primary screen width: 14 from 1400 up, 12 from 1280 to
            // 1399, and 10 below 1280. For example, a 1366-wide screen gets 12.
            int windowWidth = Screen.PrimaryScreen.Bounds.Width;
            if (windowWidth >= 1400)
            {
                this.FontSize = 14;
            }
            else if (windowWidth < 1400 && windowWidth >= 1280)
            {
                this.FontSize = 12;
            }
            else if (windowWidth < 1280)
            {
                this.FontSize = 10;
            }
            else
            {
                this.FontSize = 14;
            }
        }
    }
}
