using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Shared;
using Palladium.CustomControls; 
using Palladium.DataAccess.Repository.LogIn;
using Palladium.Entities.LogIn;
using System;
using System.Windows.Forms;

namespace Palladium.ViewModels.ViewModels.LogIn
{
    public class ResetPasswordViewModel : BaseViewModel
    {
        #region EventDelegates
        public delegate void dlgtCloseForm();

        public dlgtCloseForm EventCloseForm;
        #endregion

        #region Externals

        #endregion

        #region PrivateMembers
        private string _errorMessage = "";

        /// <summary>
        /// True if the Save button is valid, False for otherwise
        /// </summary>
        private bool _isValidSave;

        /// <summary>
        /// The new password contains a space
        /// </summary>
        public bool IsSpaceError = false;

        /// <summary>
        /// Password and new confirm password are not match
        /// </summary>
        public bool IsPasswordMatchError = false;

        /// <summary>
        /// Current User name
        /// </summary>
        private string _userName = "";

        /// <summary>
        /// Current user password
        /// </summary>
        private string _currentPassword;

        /// <summary>
        /// New password which user wants to change
        /// </summary>
        private string _newPassword;

        /// <summary>
        /// Confirmed password for new passord change
        /// </summary>
        private string _confirmPassword;

        /// <summary>
        /// Indiactes if the new password and confirm password text are same
        /// </summary>
        private bool IsPasswordMatch;

        /// <summary>
        /// Indicates the password strength is ok with the password policies
        /// </summary>
        private bool IsNewPasswordValid;

        /// <summary>
        /// Shows the password policy popup when the information button is clicked
        /// </summary>
        private bool _isInfoPopupOpen;

        // Database accessing class
        private Palladium.DataAccess.Repository.LogIn.ResetPasswordDB _resetPasswordDB;

        /// <summary>
        /// Password policies retrieved from the db
        /// </summary>
        private Entities.LogIn.PasswordPolicyEntity passwordPolicyEntity;

        private string _policyText = string.Empty;

        /// <summary>
        /// password strength bar setup
        /// </summary>
        private decimal _passwordStrength = 0.0M;

        /// <summary>
        /// Total number of list of password policy for strength validation
        /// </summary>
        private decimal totalPasswordValidations = 4.0M;
        #endregion

        #region PublicMembers

        /// <summary>
        /// Is password successfully changed
        /// </summary>
        public bool IsPasswordChanged { get; set; }

        /// <summary>
        /// True if the Save button is valid, False for otherwise
        /// </summary>
        public bool IsValidSave
        {
            get { return _isValidSave; }
            set { _isValidSave = value; RaisePropertyChanged(() => IsValidSave); }
        }


        /// <summary>
        /// Shows the password policy popup when the information button is clicked
        /// </summary>
        public bool IsInfoPopupOpen
        {
            get { return _isInfoPopupOpen; }
            set { _isInfoPopupOpen = value; RaisePropertyChanged(() => IsInfoPopupOpen); }
        }

        /// <summary>
        /// Password policy text appended and assigned to the grid
        /// </summary>
        public string PolicyText
        {
            get { return _policyText; }
            set { _policyText = value; RaisePropertyChanged(() => PolicyText); }
        }

        /// <summary>
        /// Current or above password that user has to enter to change
        /// </summary>
        public string CurrentPassword
        {
            get { return _currentPassword; }
            // Editing the current password re-evaluates the save button, because a blank current
            // password keeps it disabled.
            set { _currentPassword = value; RaisePropertyChanged(() => CurrentPassword); CheckIsValidSave(); }
        }

        /// <summary>
        /// The new password that the user wants to change
        /// </summary>
        public string NewPassword
        {
            get { return _newPassword; }
            // The order matters. Validation and comparison must set their flags before
            // CheckIsValidSave reads them.
            set { _newPassword = value; RaisePropertyChanged(() => NewPassword); ValidateNewPassword(); ComparePasswords(); CheckIsValidSave(); }
        }

        /// <summary>
        /// Confirmed password that user has to enter to validate
        /// </summary>
        public string ConfirmPassword
        {
            get { return _confirmPassword; }
            set { _confirmPassword = value; RaisePropertyChanged(() => ConfirmPassword); ComparePasswords(); CheckIsValidSave(); }
        }      

        /// <summary>
        /// Error message that will show according to the validations
        /// </summary>
        public string ErrorMessage
        {
            get { return _errorMessage; }
            set { _errorMessage = value; RaisePropertyChanged(() => ErrorMessage); }
        }


        /// <summary>
        /// Minimum password characters restiction number
        /// </summary>
        public int MinPasswordLength
        {
            // This reads the loaded policy directly and has no fallback when no policy is loaded.
            get { return passwordPolicyEntity.MinLength; }
        }

        /// <summary>
        /// Maximum password characters restriction number
        /// </summary>
        public int MaxPasswordLength
        {
            get { return passwordPolicyEntity.MaxLength; }
        }

        /// <summary>
        /// Password srtength which will check with all the password policies
        /// </summary>
        public decimal PasswordStrength
        {
            get { return _passwordStrength; }
            set { _passwordStrength = value; RaisePropertyChanged(()=> PasswordStrength); }
        }
        #endregion

        #region Commands
        public RelayCommand OkCommand { get; set; }
        public RelayCommand CancelCommand { get; set; }
        public RelayCommand InformationCommand { get; set; }
        #endregion       

        #region ConstructorsAndDestructors

        public ResetPasswordViewModel(string selectedUserName)
        {
            // An empty user name shows a warning and raises close. A null name is not caught by
            // this check.
            if (selectedUserName == "")
            {
                MessageBox.Show("Please select the user.", SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                this.Close();
            }

            this.IsValidSave = false;
            this.IsPasswordChanged = false;
            this._userName = selectedUserName;

            // Commands
            OkCommand = new RelayCommand(this.Save);
            CancelCommand = new RelayCommand(this.Close);
            InformationCommand = new RelayCommand(this.Information);

            _resetPasswordDB = new ResetPasswordDB();
            this.GetPasswordPolicyForValidation();
        }
        #endregion

        #region ExternalEvents

        #endregion

        #region PublicFunctions

        /// <summary>
        ///  Save the new changed password.
        /// </summary>
        private void Save()
        {
            try
            {
                // Equality is checked before any database call, so reusing the current password
                // never reaches authentication.
                if (this.CurrentPassword == this.NewPassword)
                {
                    this.ErrorMessage = "You cannot change password to current password.";
                    return;
                }

                // The new password is written only after the current one is confirmed by the
                // database. A blank current password is rejected without a database call.
                if (this.AuthenticateCurrentPassword(this._userName, this.CurrentPassword))
                {
                    this.SaveNewPassword(this._userName, this.NewPassword);
                }
                else
                {
                    this.ErrorMessage = "Current Password is Incorrect";
                    return;
                }

                // This flag is read after the form closes to learn that the password was replaced.
                this.IsPasswordChanged = true;
                MessageBox.Show(ExceptionMessage.PasswordChangesSuccessMsg, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                this.Close();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        /// Close the form.
        /// </summary>
        private void Close()
        {
            // Close the form
            if (this.EventCloseForm != null)
                this.EventCloseForm();
        }

        /// <summary>
        /// Authenticates if the typed current password is correct
        /// </summary>
        private bool AuthenticateCurrentPassword(string userName, string currentPassword)
        {
            try
            {
                if (!string.IsNullOrWhiteSpace(currentPassword))
                {
                    return this._resetPasswordDB.AuthenticateCurrentPassword(userName, currentPassword);
                }
                else
                    return false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return false;
            }
        }

        /// <summary>
        /// Save the new password into db
        /// </summary>
        private void SaveNewPassword(string userName, string newPassword)
        {
            try
            {
                this._resetPasswordDB.SaveNewPassword(userName, this.NewPassword);
            }
            catch (Exception)
            {
                // The caller shows the error and skips the success steps.
                throw;
            }
        }

        /// <summary>
        /// Retrieve password policies from the db
        /// </summary>
        private void GetPasswordPolicyForValidation()
        {
            try
            {
                // A null policy leaves PolicyText empty and scores every new password as 0, so
                // saving stays disabled.
                this.passwordPolicyEntity = _resetPasswordDB.GetPasswordPolicyForValidation();

                if(this.passwordPolicyEntity != null)
                {
                    // The text is appended with +=, so each line appears once only because this
                    // runs once, from the constructor.
                    PolicyText += "- No space allowed." + Environment.NewLine;
                    PolicyText += string.Format("- {0}-{1} characters.", passwordPolicyEntity.MinLength, passwordPolicyEntity.MaxLength) + Environment.NewLine;
                    PolicyText += string.Format("- At least {0} uppercase character(s).", passwordPolicyEntity.NoOfUppercaseLetters) + Environment.NewLine;
                    PolicyText += string.Format("- At least {0} special character(s).", passwordPolicyEntity.NoOfSpecialLetters) + Environment.NewLine;
                    PolicyText += string.Format("- At least {0} digit(s).", passwordPolicyEntity.NoOfDigits) + Environment.NewLine;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }       

        /// <summary>
        /// Comparing the if the two passwords are matching.
        /// </summary>
        public void ComparePasswords()
        {
            this.IsPasswordMatchError = false;

            if (string.IsNullOrWhiteSpace(this.ConfirmPassword))
            {
                this.IsPasswordMatch = false;
                return;
            }

            // The comparison is culture-based and case-sensitive, so the confirmation must match
            // the case exactly.
            if (string.Compare(this.NewPassword, this.ConfirmPassword) != 0)
            {
                this.IsPasswordMatchError = true;
                this.IsPasswordMatch = false;
                return;
            }

            this.IsPasswordMatch = true;
        }

        /// <summary>
        ///  Validating new password when user typing it
        /// </summary>
        public void ValidateNewPassword()
        {
            decimal passwordStrength = 0.0M;

            IsSpaceError = false;

            // A blank password, or no loaded policy, leaves the strength at 0 and the password
            // invalid.
            if (!string.IsNullOrWhiteSpace(this.NewPassword) && passwordPolicyEntity != null)
            {
                if (this.NewPassword.Length >= passwordPolicyEntity.MinLength && this.NewPassword.Length <= passwordPolicyEntity.MaxLength)
                    passwordStrength += 1;

                int numOfNumbers = 0;
                int numOfCapitals = 0;
                int numOfPunctuations = 0;
                foreach (char character in NewPassword)
                {                 
                    // Not allowed any spaces
                    if (char.IsWhiteSpace(character))
                    {
                        IsSpaceError = true;
                        this.IsNewPasswordValid = false;
                        break;
                    }

                    // Checks Capital Letter
                    if (char.IsUpper(character))
                        numOfCapitals += 1;

                    // Checks Number
                    if (char.IsNumber(character))
                        numOfNumbers += 1;

                    //Checks Punctuation
                    if (!char.IsLetterOrDigit(character))
                        numOfPunctuations += 1;
                }

                if (numOfCapitals >= passwordPolicyEntity.NoOfUppercaseLetters)
                    passwordStrength += 1;

                if (numOfNumbers >= passwordPolicyEntity.NoOfDigits)
                    passwordStrength += 1;

                if (numOfPunctuations >= passwordPolicyEntity.NoOfSpecialLetters)
                    passwordStrength += 1;                
            }

            // The strength is a percentage of the four checks: 2 of 4 gives 2 / 4 × 100 = 50.
            this.PasswordStrength = (passwordStrength / this.totalPasswordValidations) * 100;
            this.IsNewPasswordValid = (passwordStrength == this.totalPasswordValidations && !IsSpaceError) ? true : false;                         
        }

        /// <summary>
        /// Check if the entered passwords allow saving
        /// </summary>
        private void CheckIsValidSave()
        {
            try
            {                
                // Saving needs a non-blank current password, a policy-valid new password and a
                // matching confirmation.
                if (!string.IsNullOrWhiteSpace(this.CurrentPassword)
                    && this.IsNewPasswordValid && this.IsPasswordMatch)
                {
                    this.ErrorMessage = "";
                    this.IsValidSave = true;
                }
                else
                {
                    ShowErrorMessage();
                    this.IsValidSave = false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }        

        /// <summary>
        /// Show password policy popup
        /// </summary>
        private void Information()
        {
            this.IsInfoPopupOpen = true;
        }

        /// <summary>
        /// Show error message
        /// </summary>
        private void ShowErrorMessage()
        {
            ErrorMessage = "";
            if (this.IsPasswordMatchError)
                this.ErrorMessage = "The Confirm password does not match.";

            // When both errors apply, the space message overrides the mismatch message.
            if (this.IsSpaceError)
                this.ErrorMessage = "No space is allowed in password.";
        }

        #endregion

        #region PrivateFunctions

        #endregion
    }
}
