/*
 * Hosts the sign-in dialog for a view model built by the caller. The window binds to that view
 * model and lets it end the dialog by raising EventCloseForm with a success flag, which becomes
 * the DialogResult. OnClosing removes the handler that the constructor attached.
 */
using Palladium.ViewModels;
using System.ComponentModel;

namespace Palladium.Views
{
   public partial class Authorization : ViewBase
    {
       #region Class Fields
       private AuthorizationViewModel _authorizationViewModel;
        #endregion
        #region Constructor / Destructor
        public Authorization(AuthorizationViewModel authorizationViewMode)
        {
            this.InitializeComponent();

            this._authorizationViewModel = authorizationViewMode;
            this._authorizationViewModel.EventCloseForm += new AuthorizationViewModel.DlgtCloseForm(AuthorizationViewModel_EventCloseForm);

            this.DataContext = this._authorizationViewModel;
        }
        #endregion
        #region Methods
        private void AuthorizationViewModel_EventCloseForm(bool isOk)
        {
            // Setting DialogResult only works when the window was opened with ShowDialog, and it
            // hands isOk back to that call.
            this.DialogResult = isOk;
            this.Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Removing a new delegate over the same method works because delegates compare equal
            // by target and method, so this drops the handler added in the constructor.
            this._authorizationViewModel.EventCloseForm -= new AuthorizationViewModel.DlgtCloseForm(AuthorizationViewModel_EventCloseForm);
            base.OnClosing(e);
        }

        private void PasswordBoxEdit_GotFocus(object sender, System.Windows.RoutedEventArgs e)
        {

        }

        private void PasswordBoxEdit_LostFocus(object sender, System.Windows.RoutedEventArgs e)
        {

        }
        private void ListBox_SelectionChanged(object sender, System.Windows.Controls.SelectionChangedEventArgs e)
        {
            // Choosing a list entry moves keyboard focus to the password box, so the password can
            // be typed straight away.
            this.txtPassword.Focus();
        }
        #endregion
    }
}
