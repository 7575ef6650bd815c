/*
 * Backs the dialog for changing the activation password. It keeps the old, new and repeated
 * password fields and recomputes IsOKEnabled after each edit. On confirmation it closes the dialog
 * through eventCloseForm, shows a progress bar, asks the product settings object to change the
 * password, and reports success or shows the error. The close command only raises eventCloseForm.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using NorreLio.Palladium.Common.Settings;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using System;
using System.Windows.Forms;

namespace Palladium.ViewModels.Help
{
    public class ActivationPasswordViewModel : BaseViewModel
    {
        public delegate void dlgtCloseForm();      
        public event dlgtCloseForm eventCloseForm;

        private string _oldPassword = string.Empty;

        /// <summary>
        /// Each password setter calls PasswordChange after storing the value, so IsOKEnabled always
        /// reflects all three current fields.
        /// </summary>
        public string OldPassword
        {
            get { return _oldPassword; }
            set
            {
                _oldPassword = value;
                RaisePropertyChanged(() => OldPassword);
                PasswordChange();
            }
        }

        private string _newPassword = string.Empty;

        public string NewPassword
        {
            get { return _newPassword; }
            set
            {
                _newPassword = value;
                RaisePropertyChanged(() => NewPassword);
                PasswordChange();
            }
        }

        private string _passwordAgain = string.Empty;

        public string PasswordAgain
        {
            get { return _passwordAgain; }
            set
            {
                _passwordAgain = value;
                RaisePropertyChanged(() => PasswordAgain);
                PasswordChange();
            }
        }

        private bool _isOKEnabled = false;

        public bool IsOKEnabled
        {
            get { return _isOKEnabled; }
            set { _isOKEnabled = value; RaisePropertyChanged(() => IsOKEnabled); }
        }
 
        public RelayCommand ShowProgressBarCommand { get; set; }

        public RelayCommand ClosePasswordFormCommand { get; set; }

        public ActivationPasswordViewModel()
        {
            ShowProgressBarCommand = new RelayCommand(ShowProgressBar);
            ClosePasswordFormCommand = new RelayCommand(ClosePasswordForm);
        }

        /// <summary>
        /// The dialog is closed before the progress bar appears and before the change is attempted.
        /// The success message appears only if ChangeActPassword returns without throwing, and the
        /// finally block closes the progress bar on both paths.
        /// </summary>
        public void ShowProgressBar()
        {
            if (eventCloseForm != null)
            {
                eventCloseForm();
            }
            ProgressBarHelper.ShowProgressBar(SystemVariables.ApplicationProductName, SystemVariables.PasswordChangeProgressBar);
            try
            {
                clProdSet _settings = new clProdSet(clProdSet.ObberenApplication.Premium);
                _settings.ChangeActPassword(OldPassword, NewPassword);
                System.Windows.MessageBox.Show(ExceptionMessage.PasswordChangesSuccessMsg, SystemVariables.ApplicationProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information);
            }
            catch (Exception _exception)
            {
                // Closes the progress bar
                ProgressBarHelper.CloseProgressBar();
                ErrorDialog.ShowDialog(_exception, false);
            }
            finally
            {
                // Closes the progress bar
                ProgressBarHelper.CloseProgressBar();
            }
        }

        /// <summary>
        /// Enables OK only when the new password has at least 5 characters, equals the repeated
        /// entry, and the old password is non-empty; for example "abcd" fails on length, and
        /// "abcde" against "abcdf" fails on the match.
        /// </summary>
        public void PasswordChange()
        {
            if(NewPassword.Length < 5)
            {
                IsOKEnabled = false;
            }
            else if (string.Compare(NewPassword, PasswordAgain) != 0)
            {
                IsOKEnabled = false;
            }
            else if (OldPassword.Length <= 0)
            {
                IsOKEnabled = false;
            }
            else
            {
                IsOKEnabled = true;
            }
        }

        /// <summary>
        /// Raises eventCloseForm only when a handler is attached; no password change is attempted
        /// on this path.
        /// </summary>
        public void ClosePasswordForm()
        {
            if (eventCloseForm != null)
            {
                eventCloseForm();
            }
        }
    }
}
