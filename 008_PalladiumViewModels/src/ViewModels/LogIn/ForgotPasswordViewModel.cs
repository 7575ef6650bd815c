/*
 * Drives a two-step forgot-password dialog for the one user name given at construction. Step one
 * checks the typed email against the stored address. It then creates an eight-digit random token,
 * saves it through ForgotPasswordDB, emails it, and calls EventLayoutForStep2 so the view can
 * switch to step two. In step two the user types the token and the new password twice; each setter
 * re-runs the policy check, the match check and CheckIsValidSave, which together drive IsValidSave
 * and the step-two error text. Save checks the token with the database before storing the password
 * and closing through EventCloseForm, which the view must assign.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Shared;
using Palladium.DataAccess.Repository.LogIn;
using Palladium.Entities.LogIn;
using System;
using System.Security.Cryptography;
using System.Windows.Forms;
using Palladium.CustomControls;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.ViewModels.LogIn
{
    /// <summary>
    /// Forgot Password "ViewModel" Class
    /// </summary>
    public class ForgotPasswordViewModel : BaseViewModel
    {
        #region EventDelegates
        public delegate void dlgtCloseForm();
        public delegate void dlgtLayoutForStep2();

        /// <summary>
        /// The callbacks are plain public delegate fields, not events, so the view assigns them
        /// directly; every caller checks for null before invoking.
        /// </summary>
        public dlgtCloseForm EventCloseForm;
        /// <summary>
        /// Invoked by SendToken only after the token email was sent, to switch the view to the
        /// token and new-password step.
        /// </summary>
        public dlgtLayoutForStep2 EventLayoutForStep2;
        #endregion

        #region Externals

        #endregion

        #region PrivateMembers

        // Error Messages
        private string _errorMessageStep1 = "";
        private string _errorMessageStep2 = "";        

        // User Name
        private string userName = "";

        // Email address Saved In db
        private string _registerdEmail;

        // Token
        private string _token;

        // New Password
        private string _newPassword;

        // Confirm Password
        private string _confirmPassword;

        /// <summary>
        /// Built up line by line in GetPasswordPolicyForValidation; stays empty when no policy was
        /// loaded.
        /// </summary>
        private string _policyText = string.Empty;

        // Is Information Popup Open
        private bool _isInfoPopupOpen;

        // Password policy is broken by spcae error
        public bool IsSpaceError = false;

        // Password policy is broken by Password not match
        public bool IsPasswordMatchError = false;

        // Indicates if the new password and confirm password text are same
        private bool IsPasswordMatch;

        // Indicates the password strength is ok with the password policies
        private bool IsNewPasswordValid;

        // Shows whether to show the loading panel when sending the token
        private bool _showLoadingPanel = false;

        // Loading content depending on sending or resending
        private string _loadingPanelContent = "Sending One-Time token...";

        // Show the popup when it times out
        private bool _isTimeTokenOver = false;

        // Objects
        private Palladium.DataAccess.Repository.LogIn.ForgotPasswordDB _forgotPasswordDB;
        /// <summary>
        /// Loaded once in the constructor; it is null when the lookup returns null or throws, and
        /// then ValidateNewPassword scores every password as 0.
        /// </summary>
        private Entities.LogIn.PasswordPolicyEntity passwordPolicyEntity;

        // Password Strength
        private decimal _passwordStrength = 0.0M;
        /// <summary>
        /// The number of scored checks in ValidateNewPassword: length range, uppercase count, digit
        /// count and special-character count. The space rule is not scored; it only blocks
        /// IsNewPasswordValid.
        /// </summary>
        private decimal totalPasswordValidations = 4.0M;
        #endregion

        #region PublicMembers

        private bool _isValidSave;

        private bool _isValidEmail;

        /// <summary>
        /// Set to true only after Save stores the new password, so the caller can tell a completed
        /// change from a cancel or close.
        /// </summary>
        public bool IsPasswordChanged { get; set; }

        public bool IsInfoPopupOpen
        {
            get { return _isInfoPopupOpen; }
            set { _isInfoPopupOpen = value; RaisePropertyChanged(() => IsInfoPopupOpen); }
        }

        public bool IsValidSave
        {
            get { return _isValidSave; }
            set { _isValidSave = value; RaisePropertyChanged(() => IsValidSave); }
        }

        public bool IsValidEmail
        {
            get { return _isValidEmail; }
            set { _isValidEmail = value; RaisePropertyChanged(()=> IsValidEmail); }
        }

        public bool ShowLoadingPanel
        {
            get { return _showLoadingPanel; }
            set { _showLoadingPanel = value; RaisePropertyChanged("ShowLoadingPanel"); }
        }

        public bool IsTimeTokenOver
        {
            get { return _isTimeTokenOver; }
            set { _isTimeTokenOver = value; RaisePropertyChanged(() => IsTimeTokenOver); }
        }

        public string RegisteredEmail
        {
            get { return _registerdEmail; }
            // Every change re-runs ValidateMail, keeping IsValidEmail in step with whether the
            // field holds non-blank text.
            set { _registerdEmail = value; RaisePropertyChanged(() => RegisteredEmail); ValidateMail(); }
        }

        public string Token
        {
            get { return _token; }
            set { _token = value; RaisePropertyChanged(() => Token); CheckIsValidSave(); }
        }

        public string NewPassword
        {
            get { return _newPassword; }
            // Order matters: ValidateNewPassword and ComparePasswords refresh IsNewPasswordValid
            // and IsPasswordMatch, which CheckIsValidSave then reads. Compare runs here too
            // because changing the first password can make an already typed confirmation start or
            // stop matching.
            set { _newPassword = value; RaisePropertyChanged(() => NewPassword); ValidateNewPassword(); ComparePasswords(); CheckIsValidSave();}
        }

        public string ConfirmPassword
        {
            get { return _confirmPassword; }
            // Only the match state can change here, so the policy check is not re-run.
            set { _confirmPassword = value; RaisePropertyChanged(() => ConfirmPassword); ComparePasswords(); CheckIsValidSave(); }
        }

        public string ErrorMessageStep1
        {
            get { return _errorMessageStep1; }
            set { _errorMessageStep1 = value; RaisePropertyChanged(() => ErrorMessageStep1); }
        }

        public string ErrorMessageStep2
        {
            get { return _errorMessageStep2; }
            set { _errorMessageStep2 = value; RaisePropertyChanged(() => ErrorMessageStep2); }
        }


        public string PolicyText
        {
            get { return _policyText; }
            set { _policyText = value; RaisePropertyChanged(() => PolicyText); }
        }

        public string LoadingPanelContent
        {
            get { return _loadingPanelContent; }
            // A null or empty value falls back to the default sending text, which resets the panel
            // after the re-send wording set by AuthenticateToken.
            set
            {
                if(!string.IsNullOrEmpty(value))
                {
                    _loadingPanelContent = value;
                }
                else
                {
                    _loadingPanelContent = "Sending One-Time token...";
                }

                RaisePropertyChanged("LoadingPanelContent");
            }
        }

        public int MinPasswordLength
        {
            // Reads the policy loaded in the constructor, so it needs
            // GetPasswordPolicyForValidation to have produced a non-null entity.
            get { return passwordPolicyEntity.MinLength; }
        }

        public int MaxPasswordLength
        {
            get { return passwordPolicyEntity.MaxLength; }
        }

        public decimal PasswordStrength
        {
            get { return _passwordStrength; }
            set { _passwordStrength = value; RaisePropertyChanged(() => PasswordStrength); }
        }
        #endregion

        #region Commands

        public RelayCommand SendTokenCommand { get; set; }
        public RelayCommand OkCommand { get; set; }
        public RelayCommand CancelCommand { get; set; }
        public RelayCommand InformationCommand { get; set; }
        #endregion

        #region ConstructorsAndDestructors

        /// <summary>
        ///  Forgot Password program constructor.
        /// </summary>
        public ForgotPasswordViewModel(string selectedUserName)
        {
            // An empty name shows a warning and invokes Close; the constructor does not return
            // early, so the remaining setup still runs.
            if (selectedUserName == "")
            {
                MessageBox.Show("No User Selected !", SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                this.Close();
            }
            this.userName = selectedUserName;
            this.IsValidSave = false;
            this.IsValidEmail = false;
            this.IsPasswordChanged = false;

            // Commands
            OkCommand = new RelayCommand(this.Save);
            CancelCommand = new RelayCommand(this.Close);
            SendTokenCommand = new RelayCommand(this.SendToken);
            InformationCommand = new RelayCommand(this.Information);

            // The repository is created before the policy lookup because
            // GetPasswordPolicyForValidation reads through it.
            _forgotPasswordDB = new ForgotPasswordDB();
            this.GetPasswordPolicyForValidation();
        }
        #endregion

        #region ExternalEvents

        #endregion

        #region PublicFunctions

        /// <summary>
        ///  Send user token mail
        /// </summary>
        private void SendToken()
        {
            // A blank email returns silently with the step-one error cleared. Exceptions from
            // token generation or saving land in the catch, which hides the loading panel and
            // shows the error dialog. AuthenticateMail and EmailToken catch their own errors and
            // report them as false instead.
            try
            {
                this.ErrorMessageStep1 = "";

                if (!string.IsNullOrWhiteSpace(RegisteredEmail))
                {
                    // AuthenticateMail also returns false after showing an error dialog, so a
                    // failed lookup produces both the dialog and this mismatch message.
                    if (!AuthenticateMail())
                    {
                        this.ShowLoadingPanel = false;
                        this.ErrorMessageStep1 = "This email address Does not Match with the Users Registered email address.";
                        return;
                    }

                    this.ShowLoadingPanel = true;

                    // Generate a random token and save it in db
                    int generatedToken = this.GenerateTokenAndSave();

                    // Send Mail
                    bool IsTokenMailSend = this.EmailToken(generatedToken);

                    // The panel is hidden before the step switch or the error text, so it does not
                    // stay up after a finished attempt.
                    this.ShowLoadingPanel = false;

                    if (IsTokenMailSend)
                    {
                        // Move to Token screen
                        if (this.EventLayoutForStep2 != null)
                            this.EventLayoutForStep2();
                    }
                    else
                    {
                        this.ErrorMessageStep1 = "Cannot send Mail, try again.";
                    }                    
                }
            }
            catch (Exception ex)
            {
                this.ShowLoadingPanel = false;
                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        ///  Save the New Password. Update the db and User setting variable
        /// </summary>
        private void Save()
        {
            try
            {
                // AuthenticateToken shows its own messages and returns false for an expired token,
                // a wrong token or a failed check. An expired token may also trigger a re-send or
                // a close from inside that call, and Save then stops without storing anything.
                if (AuthenticateToken())
                {
                    // If the database update throws, the rethrow reaches the catch below, so
                    // IsPasswordChanged stays false and the form stays open.
                    this.SaveNewPassword(this.userName, this.NewPassword);
                }
                else
                    return;

                IsPasswordChanged = true;
                MessageBox.Show(ExceptionMessage.PasswordChangesSuccessMsg, SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Information);
                this.Close();

            }
            catch (Exception ex)
            {

                ErrorDialog.ShowDialog(ex);
            }
        }

        /// <summary>
        ///  Close the form
        /// </summary>
        private void Close()
        {
            // Close the form
            if (this.EventCloseForm != null)
                this.EventCloseForm();
        }

        /// <summary>
        /// Authenticates the mail address that is in db for that user
        /// </summary>
        /// <returns>True If Mail address is Matching with db</returns>
        private bool AuthenticateMail()
        {
            try
            {
                if (!string.IsNullOrWhiteSpace(RegisteredEmail))
                {
                    // The repository decides whether this address belongs to userName; this method
                    // only guards against a blank address and turns exceptions into false.
                    return this._forgotPasswordDB.AuthenticateMail(userName, this.RegisteredEmail);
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
         /// Save the new password by performing db update
         /// </summary>
        private void SaveNewPassword(string userName, string newPassword)
        {
            try
            {
                this._forgotPasswordDB.SaveNewPassword(userName, this.NewPassword);
            }
            catch (Exception)
            {
                throw;
            }
        }

        // PASSWORD STRENGTH SET UP
        private void GetPasswordPolicyForValidation()
        {
            try
            {
                // Each PolicyText += raises a property change, and the text is only appended,
                // never reset, so it relies on this method running once per instance.
                this.passwordPolicyEntity = _forgotPasswordDB.GetPasswordPolicyForValidation();
                if(passwordPolicyEntity != null)
                {
                    PolicyText += "- No space allowed." + Environment.NewLine;
                    // With MinLength 8 and MaxLength 20 this line reads "- 8-20 characters.".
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
        ///  Generate a token and save it in db
        /// </summary>
        /// <returns>Generated token</returns>
        private int GenerateTokenAndSave()
        {
            try
            {
                int generatedToken;
                // A cryptographic generator supplies the four random bytes, and the using block
                // disposes it once the token is derived.
                using (RandomNumberGenerator randomGenerator = RandomNumberGenerator.Create())
                {
                    byte[] randomBytes = new byte[4];
                    randomGenerator.GetBytes(randomBytes);
                    // ToUInt32 yields 0 to 4294967295. The remainder by 89999999 lies in 0 to
                    // 89999998, and adding 10000000 gives 10000000 to 99999998: always eight
                    // digits and well inside int range. For example, bytes reading as 90000000
                    // leave remainder 1 and give token 10000001.
                    generatedToken = 10000000 + (int)(BitConverter.ToUInt32(randomBytes, 0) % 89999999u);
                }

                // Stored as its plain decimal string, the same form that EmailToken mails and that
                // AuthenticateToken later compares with what the user typed.
                this._forgotPasswordDB.SaveToken(this.userName, Convert.ToString(generatedToken));

                return generatedToken;
            }
            catch (Exception)
            {

                throw;
            }
        }

        /// <summary>
        ///  Send an Email for the new password creation.
        /// </summary>
        /// <returns> True If Sending Mail is successful </returns>
        private bool EmailToken(int generatedToken)
        {
            try
            {
                // Falls back to the login name when the repository returns no full name, so the
                // mail greeting is never blank.
                string fullName = _forgotPasswordDB.GetFullUsername(userName);

                if (string.IsNullOrWhiteSpace(fullName))
                    fullName = userName;

                Email emailService = new Email();
                string MailTemplate = emailService.GetForgotPasswordMail(fullName, Convert.ToString(generatedToken));
                int isMailSent = emailService.SendPlainMail(this.RegisteredEmail, MailTemplate, "Palladium Accounting - Forgot Password");

                // SendPlainMail reports through an int, and only 1 counts as sent. Any other value
                // returns false, and SendToken then shows the retry message.
                if (isMailSent == 1)
                    return true;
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
        ///  Authenticate the token the user entered.
        /// </summary>
        /// <returns>True - Authenticated False - Not Authenticated</returns>
        private bool AuthenticateToken()
        {
            try
            {
                // The repository answers with a status string. "tokentimeover" and "validtoken"
                // are recognised; anything else, null included, is treated as a wrong token.
                bool isAuthenticated = false;

                // Check in database
                string authenticatedResult = this._forgotPasswordDB.AuthenticateToken(userName, this.Token);

                // Response Check
                if (authenticatedResult == "tokentimeover")
                {
                    // Time Over
                    isAuthenticated = false;
                    // On expiry the method still returns false even when a new token is sent, so
                    // Save never stores the password in the same click; the user must enter the
                    // new token and press OK again.
                    IsTimeTokenOver = true;
                 
                    if (MessageBox.Show("This Token has expired." + Environment.NewLine + Environment.NewLine + "Would you like another to be emailed?", SystemVariables.ApplicationProductName,
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                    {                                                                        
                        // Changes the loading text before SendToken raises ShowLoadingPanel, so
                        // the panel shows the re-send wording.
                        this.LoadingPanelContent = "Re-sending One-Time Token...";
                        
                        // Send a New Token                        
                        this.SendToken();   
                    }
                    else
                    {
                        // Declining a new token closes the whole dialog rather than leaving the
                        // user on step two.
                        this.Close();
                    }
                }
                else if (authenticatedResult == "validtoken")
                    isAuthenticated = true;
                else
                {
                    isAuthenticated = false;
                    MessageBox.Show("Entered token is incorrect.", SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }

                return isAuthenticated;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
                return false;
            }
        }

        /// <summary>
        ///  Validate Mail
        /// </summary>
        private void ValidateMail()
        {
            // Only checks that something was typed; whether the address is correct is decided
            // later by AuthenticateMail.
            if (!string.IsNullOrWhiteSpace(this.RegisteredEmail))
                this.IsValidEmail = true;
            else
                this.IsValidEmail = false;
        }

        /// <summary>
        ///  Comparing the if the two passwords are matching.
        /// </summary>
        public void ComparePasswords()
        {
            // The error flag is cleared first so an earlier mismatch does not linger into
            // ShowErrorMessage.
            IsPasswordMatchError = false;
            // A blank confirmation counts as not matching without raising the error flag, so no
            // mismatch message appears before the user starts typing it.
            if (string.IsNullOrWhiteSpace(ConfirmPassword))
            {
                this.IsPasswordMatch = false;
                return;
            }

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
            // Each satisfied rule adds 1 to a score out of totalPasswordValidations. Example with
            // a policy of 8-20 characters and at least one of each kind: "Passw0rd" passes length,
            // uppercase and digit but has no special character. It scores 3, PasswordStrength
            // becomes 75 and IsNewPasswordValid stays false.
            decimal passwordStrength = 0.0M;
            
            IsSpaceError = false;
            // A blank password or a missing policy skips all checks, leaving strength 0 and the
            // password invalid.
            if (!string.IsNullOrWhiteSpace(this.NewPassword) && passwordPolicyEntity != null)
            {
                if (this.NewPassword.Length >= passwordPolicyEntity.MinLength && this.NewPassword.Length <= passwordPolicyEntity.MaxLength)
                    passwordStrength += 1;

                // Special characters are counted as any character that is neither a letter nor a
                // digit.
                int numOfNumbers = 0;
                int numOfCapitals = 0;
                int numOfPunctuations = 0;
                foreach (char character in NewPassword)
                {
                    // Not allowed any spaces
                    if (char.IsWhiteSpace(character))
                    {
                        // The loop stops at the first whitespace, so the counts only cover
                        // characters before it; the space flag alone makes the password invalid
                        // whatever the score.
                        IsSpaceError = true;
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

            // Gives a percentage in steps of 25, from 0 to 100.
            this.PasswordStrength = (passwordStrength / this.totalPasswordValidations) * 100;
            this.IsNewPasswordValid = (passwordStrength == this.totalPasswordValidations && !IsSpaceError) ? true : false;
        }

        private void CheckIsValidSave()
        {
            try
            {
                // Save is enabled only when a token is typed, the new password passes all four
                // checks without spaces, and the confirmation matches.
                if (!string.IsNullOrWhiteSpace(this.Token)
                    && this.IsNewPasswordValid && this.IsPasswordMatch)
                {
                    ErrorMessageStep2 = "";
                    this.IsValidSave = true;
                }
                else
                {
                    // ShowErrorMessage only reports mismatch and space errors. Other reasons, such
                    // as a blank token or a too-short password, disable Save with no message.
                    ShowErrorMessage();
                    this.IsValidSave = false;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }

        private void Information()
        {
            // Only sets the flag; nothing in this class sets it back to false.
            this.IsInfoPopupOpen = true;
        }

        /// <summary>
        /// Show error message
        /// </summary>
        private void ShowErrorMessage()
        {
            ErrorMessageStep2 = "";
            // The space message is assigned last, so it wins when both errors are present.
            if (this.IsPasswordMatchError)
                this.ErrorMessageStep2 = "The Confirm password does not match.";

            if (this.IsSpaceError)
                this.ErrorMessageStep2 = "No space is allowed in password.";
        }
        #endregion

        #region PrivateFunctions

        #endregion

    }
}
