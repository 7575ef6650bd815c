/*
 * Shows the login window after a session timeout. It refuses to close until the view model raises
 * its close event, which records the result and sets IsResult. Pressing Enter in the password box
 * starts the login once a password has been entered.
 */
using Palladium.ViewModels.ViewModels.LogIn;
using Palladium.Views;
using System.ComponentModel;
using System.Windows.Input;

namespace Palladium.LogIn
{
    public partial class SessionTimeoutLogin : ViewBase
    {
        #region "Fields"

        private SessionTimeoutLoginViewModel _sessionTimeoutLogin;

        #endregion "Fields"

        #region "Constructor"

        public SessionTimeoutLogin(SessionTimeoutLoginViewModel sessionTimeoutLoginViewModel)
        {
            _sessionTimeoutLogin = sessionTimeoutLoginViewModel;

            InitializeComponent();

            // The view model raises this event when the login is finished or abandoned.
            _sessionTimeoutLogin.EventCloseForm += _sessionTimeoutLogin_EventCloseForm;

            this.DataContext = _sessionTimeoutLogin;
        }

        #endregion "Constructor"

        #region "Methods"

        private void _sessionTimeoutLogin_EventCloseForm(bool IsCloseApp)
        {
            // The event's flag is stored on the view model so the code that showed this window can
            // read it after closing.
            _sessionTimeoutLogin.IsOpenCompanyScreen = IsCloseApp;

            // IsResult must be set before Close, because OnClosing cancels every close while it is
            // false.
            _sessionTimeoutLogin.IsResult = true;
            Close();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            if (!_sessionTimeoutLogin.IsResult)
            {
                // Closing from the title bar or with Alt+F4 is refused, so the user cannot skip
                // re-login.
                e.Cancel = true;
            }
            else
            {
                _sessionTimeoutLogin.EventCloseForm -= _sessionTimeoutLogin_EventCloseForm;
                base.OnClosing(e);
            }
        }

        #endregion "Methods"

        private void EnteredPassword_KeyUP(object sender, KeyEventArgs e)
        {
            // Login starts only on Enter with a password that is not empty; other keys and an
            // empty password do nothing.
            if (e.Key == Key.Return && !string.IsNullOrEmpty(_sessionTimeoutLogin.Password))
            {
                _sessionTimeoutLogin.Login();
            }
        }
    }
}
