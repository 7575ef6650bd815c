/*
 * Backs a user edit dialog where the only change this code writes to the store is a new password.
 * Each bound setter re-runs the password checks and then CheckValidation, which toggles
 * IsOKButtonEnabled and ErrorMessage. The password policy is loaded once from ResetPasswordDB in
 * the constructor. That policy drives both the PolicyText shown in the info popup and the
 * four-part strength score. CloseUserEdit is the command entry point: with OK it calls Save, which
 * checks the current password against the store before writing the new one and reports the outcome
 * through EventCloseUserEdit.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository;
using System;
using System.Windows.Forms;
using Palladium.DataAccess.Repository.LogIn;
using Palladium.Entities.LogIn;

namespace Palladium.ViewModels.ControlPanel.SystemAdministrator
{
    public class UserEditViewModel : BaseViewModel
    {
        /// <summary>
        /// Signature of EventCloseUserEdit; isOK is true when closing after OK and false on cancel.
        /// </summary>
        public delegate void dlgtCloseUserEdit(bool isOK);

        #region Variables

        private string _userName;
        private string _name;
        private string _mobile;
        private string _emailID;
        private string _passwordAgain;
        private string _password;
        private string _currentPassword;
        private string _errorMessage = "";

        private bool _isOKButtonEnabled;
        private bool _isUsernameReadOnly;
        private bool _isInfoPopupOpen;

        /// <summary>
        /// Set by ValidateNewPassword and ComparePasswords and read by ShowErrorMessage to choose
        /// which message to show.
        /// </summary>
        public bool IsSpaceError;
        public bool IsPasswordMatchError;
        /// <summary>
        /// Results of the last ComparePasswords and ValidateNewPassword runs; CheckValidation needs
        /// both to be true before enabling OK for a password change.
        /// </summary>
        bool IsPasswordMatch;
        bool IsNewPasswordValid;

        private string _policyText = string.Empty;

        /// <summary>
        /// Null when the policy could not be loaded; in that case ValidateNewPassword scores every
        /// password 0.
        /// </summary>
        PasswordPolicyEntity passwordPolicyEntity;
        private ResetPasswordDB _resetPasswordDB;
        #endregion

        #region Properties

        public bool IsInfoPopupOpen
        {
            get { return _isInfoPopupOpen; }
            set
            {
                _isInfoPopupOpen = value;
                RaisePropertyChanged(() => IsInfoPopupOpen);
            }
        }

        public string PolicyText
        {
            get { return _policyText; }
            set
            {
                _policyText = value;
                RaisePropertyChanged(() => PolicyText);
            }
        }

        public string CurrentPassword
        {
            get { return _currentPassword; }
            set
            {
                _currentPassword = value;
                RaisePropertyChanged(() => CurrentPassword);
                // Only CheckValidation runs here; the current password is checked against the
                // store in Save, not while typing.
                CheckValidation();
            }
        }

        public string ErrorMessage
        {
            get { return _errorMessage; }
            set
            {
                _errorMessage = value;
                RaisePropertyChanged(() => ErrorMessage);
            }
        }

        public string UserName
        {
            get { return _userName; }
            set
            {
                _userName = value;
                RaisePropertyChanged(() => UserName);
                CheckValidation();
            }
        }

        public string Name
        {
            get { return _name; }
            set
            {
                _name = value;
                RaisePropertyChanged(() => Name);
                CheckValidation();
            }
        }

        public string Mobile
        {
            get { return _mobile; }
            set
            {
                _mobile = value;
                RaisePropertyChanged(() => Mobile);
                CheckValidation();
            }
        }

        public string EmailID
        {
            get { return _emailID; }
            set
            {
                _emailID = value;
                RaisePropertyChanged(() => EmailID);
                CheckValidation();
            }
        }
        public string Password
        {
            get { return _password; }
            set
            {
                _password = value;
                RaisePropertyChanged(() => Password);
                // Order matters: CheckValidation reads IsNewPasswordValid and IsPasswordMatch, so
                // both must be refreshed before it runs.
                ValidateNewPassword();
                ComparePasswords();
                CheckValidation();
            }
        }

        public string PasswordAgain
        {
            get { return _passwordAgain; }
            set
            {
                _passwordAgain = value;
                RaisePropertyChanged(() => PasswordAgain);
                // The confirmation does not change the new password's strength, so only the match
                // is recomputed.
                ComparePasswords();
                CheckValidation();
            }
        }

        public bool IsOKButtonEnabled
        {
            get { return _isOKButtonEnabled; }
            set
            {
                _isOKButtonEnabled = value;
                RaisePropertyChanged(() => IsOKButtonEnabled);
            }
        }

        public bool IsUsernameReadOnly
        {
            get { return _isUsernameReadOnly; }
            set
            {
                _isUsernameReadOnly = value;
                RaisePropertyChanged(() => IsUsernameReadOnly);
            }
        }

        public bool IsPasswordChanged { get; set; }

        private decimal _passwordStrength = 0.0M;
        public decimal PasswordStrength
        {
            get { return _passwordStrength; }
            set
            {
                _passwordStrength = value;
                RaisePropertyChanged(() => PasswordStrength);
            }
        }
        
        /// <summary>
        /// Read straight from the loaded policy, so it needs passwordPolicyEntity to be non-null.
        /// </summary>
        public int MinPasswordLength
        {
            get
            {
                return passwordPolicyEntity.MinLength;
            }
        }

        public int MaxPasswordLength
        {
            get
            {
                return passwordPolicyEntity.MaxLength;
            }
        }

        #endregion

        #region Commands

        public RelayCommand<bool> CloseUserEditCommand { get; set; }
        public RelayCommand InformationCommand { get; set; }

        #endregion

        #region Events

        public event dlgtCloseUserEdit EventCloseUserEdit;

        /// <summary>
        /// Number of scored checks (length range, uppercase, digits, special characters); this is
        /// the divisor for PasswordStrength.
        /// </summary>
        decimal totalPasswordValidations = 4.0M;

        #endregion

        /// <summary>
        /// OK starts disabled until a bound setter triggers CheckValidation; the policy is fetched
        /// here, so PolicyText and the length limits are ready once construction returns.
        /// </summary>
        public UserEditViewModel()
        {
            IsOKButtonEnabled = false;
            IsPasswordChanged = false;
            CloseUserEditCommand = new RelayCommand<bool>(CloseUserEdit);
            InformationCommand = new RelayCommand(Information);

            _resetPasswordDB = new ResetPasswordDB();

            GetPasswordPolicyForValidation();
        }

        private void Information()
        {
            IsInfoPopupOpen = true;
        }

        private bool AuthenticateCurrentPassword(string userName, string currentPassword)
        {
            try
            {
                // A blank current password fails without a database call; store errors are shown
                // in a dialog and also count as a failure.
                if (!string.IsNullOrWhiteSpace(currentPassword))
                {
                    return _resetPasswordDB.AuthenticateCurrentPassword(userName, currentPassword);
                }
                return false;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
                return false;
            }
        }

        /// <summary>
        /// UserName and Name are required. With all three password boxes blank, OK is enabled
        /// because no password change is requested. Any other mix needs a non-empty new password
        /// and then passes on to the full check below.
        /// </summary>
        public void CheckValidation()
        {
            if (!string.IsNullOrEmpty(UserName) && !string.IsNullOrEmpty(Name))
            {
                if (string.IsNullOrWhiteSpace(CurrentPassword)
                    && string.IsNullOrWhiteSpace(Password) && string.IsNullOrWhiteSpace(PasswordAgain))
                {
                    IsOKButtonEnabled = true;
                    return;
                }
                else if (!string.IsNullOrEmpty(Password))
                    IsOKButtonEnabled = Password.Equals(PasswordAgain);
                else
                {
                    IsOKButtonEnabled = false;
                    return;
                }
            }
            else
            {
                IsOKButtonEnabled = false;
                return;
            }

            // Reached only when Password is non-empty, and the earlier Equals result is
            // overwritten here. For example, a blank CurrentPassword with equal Password and
            // PasswordAgain still ends with OK disabled.
            if (!string.IsNullOrWhiteSpace(CurrentPassword) && IsNewPasswordValid && IsPasswordMatch)
            {
                ErrorMessage = "";
                IsOKButtonEnabled = true;
                return;
            }

            ShowErrorMessage();
            IsOKButtonEnabled = false;
        }

        /// <summary>
        /// Cleared first so that a resolved error disappears; when both flags are set, the space
        /// message wins because it is assigned last.
        /// </summary>
        private void ShowErrorMessage()
        {
            ErrorMessage = "";
            if (IsPasswordMatchError)
            {
                ErrorMessage = "The Confirm password does not match.";
            }
            if (IsSpaceError)
            {
                ErrorMessage = "No space is allowed in password.";
            }

        }

        /// <summary>
        /// Writes a new password only when all three boxes are filled. The dialog stays open with
        /// an ErrorMessage if the current password fails authentication or equals the new one.
        /// Otherwise, including the case where no password was entered, it raises
        /// EventCloseUserEdit(true).
        /// </summary>
        private void Save()
        {
            try
            {
                if (!string.IsNullOrWhiteSpace(CurrentPassword) && !string.IsNullOrWhiteSpace(Password) && !string.IsNullOrWhiteSpace(PasswordAgain))
                {
                    if (AuthenticateCurrentPassword(this._userName, CurrentPassword))
                    {
                        // String == is ordinal, so a new password that differs only in letter case
                        // counts as different.
                        if (CurrentPassword == Password)
                        {
                            ErrorMessage = "You cannot change password to current password.";
                            return;
                        }
                        SaveNewPassword(this._userName, Password);
                    }
                    else
                    {
                        ErrorMessage = "Current Password is Incorrect";
                        return;
                    }
                }

                if (EventCloseUserEdit != null)
                {
                    EventCloseUserEdit(true);
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Store errors are shown in a dialog and not rethrown, so Save goes on to raise the close
        /// event.
        /// </summary>
        private void SaveNewPassword(string userName, string newPassword)
        {
            try
            {
                _resetPasswordDB.SaveNewPassword(userName, newPassword);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// The cancel path raises the event directly; the OK path leaves that to Save, which may
        /// keep the dialog open.
        /// </summary>
        public void CloseUserEdit(bool isOK)
        {
            if (isOK)
            {
                this.Save();
            }
            else
            {
                if (EventCloseUserEdit != null)
                {
                    EventCloseUserEdit(isOK);
                }
            }

        }

        /// <summary>
        /// Builds PolicyText by appending to its current value. This relies on it running once,
        /// from the constructor, while PolicyText is still empty. With no policy, PolicyText stays
        /// empty.
        /// </summary>
        private void GetPasswordPolicyForValidation()
        {
            try
            {
                passwordPolicyEntity = _resetPasswordDB.GetPasswordPolicyForValidation();
                if(passwordPolicyEntity!=null)
                {
                    PolicyText = PolicyText + "- No space allowed." + Environment.NewLine;
                    PolicyText = PolicyText + string.Format("- {0}-{1} characters." , passwordPolicyEntity.MinLength, passwordPolicyEntity.MaxLength) + Environment.NewLine;
                    PolicyText = PolicyText + string.Format("- At least {0} uppercase character(s).", passwordPolicyEntity.NoOfUppercaseLetters) + Environment.NewLine;
                    PolicyText = PolicyText + string.Format("- At least {0} special character(s).", passwordPolicyEntity.NoOfSpecialLetters) + Environment.NewLine;
                    PolicyText = PolicyText + string.Format("- At least {0} digit(s).", passwordPolicyEntity.NoOfDigits) + Environment.NewLine;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// A blank confirmation counts as no match but not as an error, so no mismatch message
        /// appears before the user types it.
        /// </summary>
        public void ComparePasswords()
        {
            IsPasswordMatchError = false;
            if (string.IsNullOrWhiteSpace(PasswordAgain))
            {
                IsPasswordMatch = false;
                return;
            }

            if (string.Compare(Password, PasswordAgain) != 0)
            {
                IsPasswordMatchError = true;
                IsPasswordMatch = false;
            }
            else
            {
                IsPasswordMatch = true;
            }
        }

        /// <summary>
        /// Scores one point for each satisfied check out of totalPasswordValidations. Example: with
        /// MinLength 8, MaxLength 16 and one each of uppercase, digit and special required, Abc1!
        /// fails only the length check, so 3 of 4 gives PasswordStrength 75.
        /// </summary>
        public void ValidateNewPassword()
        {
            decimal passwordStrength = 0.0M;
            IsSpaceError = false;

            if (!string.IsNullOrWhiteSpace(Password)&&passwordPolicyEntity!=null)
            {
                if (Password.Length >= passwordPolicyEntity.MinLength && Password.Length <= passwordPolicyEntity.MaxLength)
                    passwordStrength++;

                int noOfDigits = 0, noOfUppercaseLetters = 0, noOfSpecialLetters = 0;

                // Each character is tested against every category on its own. Any character that
                // is neither a letter nor a digit counts as special.
                foreach (char postchar in Password)
                {
                    // The loop stops at the first whitespace, so the counts cover only the
                    // characters before it; the space still blocks validity through IsSpaceError.
                    if (char.IsWhiteSpace(postchar)) //Space check
                    {
                        IsSpaceError = true;
                        IsNewPasswordValid = false;
                        break;
                    }

                    if (char.IsUpper(postchar))
                        noOfUppercaseLetters += 1;
                    if (char.IsNumber(postchar))
                        noOfDigits += 1;
                    if (!char.IsLetterOrDigit(postchar))
                        noOfSpecialLetters += 1;
                }

                if (noOfUppercaseLetters >= passwordPolicyEntity.NoOfUppercaseLetters)
                    passwordStrength++;

                if (noOfDigits >= passwordPolicyEntity.NoOfDigits)
                    passwordStrength++;

                if (noOfSpecialLetters >= passwordPolicyEntity.NoOfSpecialLetters)
                    passwordStrength++;
            }

            // Decimal division keeps the fraction; an empty password or a missing policy leaves
            // the sum at 0, so the strength is 0.
            PasswordStrength = ((passwordStrength / totalPasswordValidations) * 100M);
            // The password counts as valid only when all four checks pass and it has no space, so
            // PasswordStrength is 100 whenever IsNewPasswordValid is true.
            IsNewPasswordValid = !IsSpaceError && passwordStrength == totalPasswordValidations;
        }
    }
}
