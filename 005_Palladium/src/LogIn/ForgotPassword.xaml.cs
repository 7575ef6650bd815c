using Palladium.ViewModels.ViewModels.LogIn;
using Palladium.Views;
using System.Windows;

namespace Palladium.LogIn
{
    public partial class ForgotPassword : ViewBase
    {
        #region "Fields"

        private ForgotPasswordViewModel forgotPasswordViewModel;

        #endregion "Fields"

        #region "Constructor"

        public ForgotPassword(string selectedUserName)
        {
            InitializeComponent();

            // Intialize Forgot Password View Model
            forgotPasswordViewModel = new ForgotPasswordViewModel(selectedUserName);

            forgotPasswordViewModel.EventCloseForm += new ForgotPasswordViewModel.dlgtCloseForm(ForgotPasswordViewModel_EventCloseForm);
            forgotPasswordViewModel.EventLayoutForStep2 += new ForgotPasswordViewModel.dlgtLayoutForStep2(ForgotPasswordViewModel_EventLayoutForStep2);

            DataContext = forgotPasswordViewModel;
            Loaded += new RoutedEventHandler(WindowLoaded);
        }

        #endregion "Constructor"

        #region "Methods"

        /// <summary>
        /// Connected event from ViewModel to close the form;
        /// the DialogResult tells whether the password was changed
        /// </summary>
        private void ForgotPasswordViewModel_EventCloseForm()
        {
            // ShowDialog returns this value, and the login form counts only True as changed.
            DialogResult = forgotPasswordViewModel.IsPasswordChanged;
            Close();
        }

        /// <summary>
        /// Connected event from ViewModel once the token is mailed: the e-mail step gives way to the
        /// token and new password step.
        /// </summary>
        private void ForgotPasswordViewModel_EventLayoutForStep2()
        {
            Step1Panel.Visibility = Visibility.Collapsed;
            Step2Panel.Visibility = Visibility.Visible;
            txtToken.Focus();
        }

        // A PasswordBox's Password cannot be bound, so the typed text is handed to the view model here.
        private void NewPassword_PasswordChanged(object sender, RoutedEventArgs e)
        {
            forgotPasswordViewModel.NewPassword = txtNewPassword.Password;
        }

        private void ConfirmPassword_PasswordChanged(object sender, RoutedEventArgs e)
        {
            forgotPasswordViewModel.ConfirmPassword = txtConfirmPassword.Password;
        }

        #endregion "Methods"
    }
}
