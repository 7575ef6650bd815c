using DevExpress.Xpf.Core;
using Palladium.ViewModels.ViewModels.LogIn;
using Palladium.Views;
using System.Windows;

namespace Palladium.LogIn
{
    public partial class ResetPassword : ViewBase
    {
        #region "Fields"

        /// <summary>
        /// Created in the constructor and never cleared, so GetPlainPassword only returns empty if
        /// construction failed before this was set.
        /// </summary>
        private ResetPasswordViewModel resetPasswordViewModel;

        #endregion "Fields"

        #region "Constructor"

        public ResetPassword(string selectedUserName)
        {
            InitializeComponent();

            // Intialize Reset Password View Model
            resetPasswordViewModel = new ResetPasswordViewModel(selectedUserName);

            resetPasswordViewModel.EventCloseForm += new ResetPasswordViewModel.dlgtCloseForm(ResetPasswordViewModel_EventCloseForm);

            DataContext = resetPasswordViewModel;
            Loaded += new RoutedEventHandler(WindowLoaded);
        }

        #endregion "Constructor"

        #region "Methods"

        /// <summary>
        /// Connected event from ViewModel to close the form;
        /// the DialogResult tells whether the password was changed
        /// </summary>
        private void ResetPasswordViewModel_EventCloseForm()
        {
            // Tells the caller whether the password was changed; ShowDialog returns this value.
            DialogResult = resetPasswordViewModel.IsPasswordChanged;
            Close();
        }

        /// <summary>
        /// Method that gets the new password
        /// </summary>
        public string GetPlainPassword()
        {
            // Returns an empty string rather than null when there is no view model.
            if (resetPasswordViewModel != null)
            {
                return resetPasswordViewModel.NewPassword;
            }
            else
            {
                return string.Empty;
            }
        }

        #endregion "Methods"
    }
}
