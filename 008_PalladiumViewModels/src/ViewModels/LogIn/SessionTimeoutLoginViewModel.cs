/*
 * Re-authenticates the current user after a session timeout. The username comes from the current
 * user in CommonProperties, and OK is enabled once the password box holds non-blank text. Login
 * checks the password through ResetPasswordDB. A correct password raises EventCloseForm with
 * false; Cancel asks for confirmation and raises it with the default true, so the handler can tell
 * which path closed the form.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.LogIn;
using System;
using System.Windows.Forms;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.ViewModels.LogIn
{
    public class SessionTimeoutLoginViewModel : BaseViewModel
    {
        #region EventDelegates
        /// <summary>
        /// The default of true lets CloseApplication raise the event with no argument, while
        /// CloseForm passes false after a successful login.
        /// </summary>
        public delegate void dlgtCloseForm(bool IsCloseApp = true);

        public event dlgtCloseForm EventCloseForm;
        #endregion

        #region PrivateMembers

        private string _password;

        private string _errorMessage;

        /// <summary>
        /// Used only for its current-password check; nothing in this class writes a password.
        /// </summary>
        private ResetPasswordDB _resetPasswordDB;

        private string _username;

        private bool _isValidSave;

        #endregion

        #region PublicMembers

        /// <summary>
        /// Binded username in the Field
        /// </summary>
        public string Username
        {
            get { return _username; }
            set { _username = value; RaisePropertyChanged(() => Username); }
        }

        /// <summary>
        /// If error form db is passing into here
        /// </summary>
        public string ErrorMessage
        {
            get { return _errorMessage; }
            set { _errorMessage = value; RaisePropertyChanged(() => ErrorMessage); }
        }

        /// <summary>
        /// Typed logged in password
        /// </summary>
        public string Password
        {
            get { return _password; }
            set { _password = value; RaisePropertyChanged(() => Password); DoValidation(); }
        }

        public bool IsValidSave
        {
            get { return _isValidSave; }
            set { _isValidSave = value; RaisePropertyChanged(() => IsValidSave); }
        }

        public bool IsResult;

        public bool IsOpenCompanyScreen;

        #endregion

        #region Commands
        public RelayCommand OkCommand { get; set; }

        public RelayCommand CancelCommand { get; set; }
        #endregion 

        #region ConstructorsAndDestructors

        /// <summary>
        /// Login program constructor.
        /// </summary>
        public SessionTimeoutLoginViewModel()
        {            
            _resetPasswordDB = new ResetPasswordDB();
            OkCommand = new RelayCommand(this.Login);
            CancelCommand = new RelayCommand(this.CloseApplication);
            // Read once at construction for display; Login reads the name again from
            // CommonProperties rather than from this property.
            Username = CommonProperties.PL_oCurrentUser.UserName;            
        }
        #endregion

        #region ExternalEvents

        #endregion

        #region PublicFunctions

        /// <summary>
        /// Do the validations before enabling form submit button
        /// </summary>
        private void DoValidation()
        {
            try
            {
                // Blank or whitespace-only input keeps OK disabled.
                IsValidSave = (string.IsNullOrWhiteSpace(Password)) ? false : true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Login when the authentication is true
        /// </summary>
        public void Login()
        {
            try
            {      
                string userName = CommonProperties.PL_oCurrentUser.UserName;
                // The typed password goes through the same check the reset dialog uses for its
                // current password.
                var IsAuthenticated = _resetPasswordDB.AuthenticateCurrentPassword(userName, Password);

                if (IsAuthenticated)
                {
                    ErrorMessage = "";
                    // The error text is cleared before closing so a previous failure message is
                    // not left set.
                    this.CloseForm();
                }
                else
                    ErrorMessage = "Incorrect password";
            }
            catch (Exception ex)
            {
                // A repository error shows a dialog and leaves the form open with OK still
                // enabled.
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Close the form
        /// </summary>
        private void CloseForm()
        {
            try
            {
                if (EventCloseForm != null)
                {
                    EventCloseForm(false);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Close the entire application
        /// </summary>
        private void CloseApplication()
        {
            try
            {
                // Only a Yes answer raises the event; No leaves the dialog open for another
                // attempt.
                if (MessageBox.Show("All unsaved changes will be lost. You will logged off from the current session."
                           + Environment.NewLine + Environment.NewLine + "Do you want to log off?", SystemVariables.ApplicationProductName,
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                {
                    if (EventCloseForm != null)
                    {
                        EventCloseForm();
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion
    }
}
