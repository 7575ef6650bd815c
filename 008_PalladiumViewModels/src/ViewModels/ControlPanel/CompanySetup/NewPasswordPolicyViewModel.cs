/*
 * Backs the dialog that creates or edits one password policy. Every wrapper property reads and
 * writes PasswordPolicyEntity directly. The name, length and inactive setters re-run DoValidation,
 * which drives IsValidSave. Changing MaxLength also caps the three character-class counts and
 * updates MaxValueOfMinLength. For editing, PasswordPolicyEntity and IsEdit are set after
 * construction and replace the defaults. SaveCommand checks the policy name through the
 * repository, stamps the current user, stores the entity and then raises EventCloseForm;
 * CancelCommand raises the same event directly.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel.CompanySetup;
using Palladium.Entities;
using Palladium.Entities.LogIn;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Windows.Forms;

namespace Palladium.ViewModels.ViewModels.ControlPanel.CompanySetup
{
    public class NewPasswordPolicyViewModel : BaseViewModel
    {
        #region // Private Field(s)

        private bool _isValidSave;
        /// <summary>
        /// The initial 40 is replaced with 20 by LoadDefaultPasswordPolicy during construction.
        /// After that it follows MaxLength.
        /// </summary>
        private int _maxValueOfMinLength = 40;
        /// <summary>
        /// Starts true. The list view model sets it false when the policy being edited is already
        /// applied.
        /// </summary>
        private bool _isInactiveEnabled;
        private PasswordPolicyDB _passwordPolicyDB;
        /// <summary>
        /// Backing store for PasswordPolicyEntity. Every wrapper property dereferences it, so it
        /// must be set before any of them is read.
        /// </summary>
        private PasswordPolicyEntity _passwordPolicyViewModel;
        #endregion

        #region // Public Delegate

        public delegate void dlgtCloseForm();
        public dlgtCloseForm EventCloseForm;

        #endregion

        #region // Constructor

        public NewPasswordPolicyViewModel()
        {
            SaveCommand = new RelayCommand(Save);
            CancelCommand = new RelayCommand(Close);
            // IsEdit and IsInactiveEnabled use only their own storage, so they can be set before
            // the entity exists. Anything that touches the entity must come after
            // LoadDefaultPasswordPolicy.
            IsEdit = false;
            IsInactiveEnabled = true;
            _passwordPolicyDB = new PasswordPolicyDB();
            LoadDefaultPasswordPolicy();
        }
        #endregion

        #region // Public Properties

        /// <summary>
        /// Gets and sets password policy entity
        /// </summary>
        public PasswordPolicyEntity PasswordPolicyEntity
        {
            get
            {
                return _passwordPolicyViewModel;
            }
            set
            {
                // A new entity reruns validation against its own name and lengths, but change
                // notification is raised only for this property and not for each wrapper.
                _passwordPolicyViewModel = value;
                RaisePropertyChanged(() => PasswordPolicyEntity);
                DoValidation();
            }
        }

        /// <summary>
        /// Gets and sets policy name
        /// </summary>
        public string PolicyName
        {
            get
            {
                return PasswordPolicyEntity.PolicyName;
            }
            set
            {
                PasswordPolicyEntity.PolicyName = value;
                RaisePropertyChanged(() => PolicyName);
                DoValidation();
            }
        }

        /// <summary>
        /// Gets and sets minimum length of password
        /// </summary>
        public int MinLength
        {
            get
            {
                return PasswordPolicyEntity.MinLength;
            }
            set
            {
                PasswordPolicyEntity.MinLength = value;
                RaisePropertyChanged(() => MinLength);
                DoValidation();
            }
        }

        /// <summary>
        /// Gets and sets maximum length of password
        /// </summary>
        public int MaxLength
        {
            get
            {
                // Reading MaxLength also copies it into MaxValueOfMinLength. That keeps the bound
                // in step with an entity that was replaced without going through the MaxLength
                // setter.
                MaxValueOfMinLength = PasswordPolicyEntity.MaxLength;
                return PasswordPolicyEntity.MaxLength;
            }
            set
            {
                PasswordPolicyEntity.MaxLength = value;
                RaisePropertyChanged(() => MaxLength);
                MaxValueOfMinLength = PasswordPolicyEntity.MaxLength;
                // Capping runs before validation and only lowers the three counts. A MinLength
                // above the new MaxLength is not changed here; DoValidation blocks saving instead.
                OnMaxLengthChange();
                DoValidation();
            }
        }

        /// <summary>
        /// No validation runs for the count setters. The counts are limited only by
        /// OnMaxLengthChange when MaxLength changes.
        /// </summary>
        public int NoOfUppercaseLetters
        {
            get
            {
                return PasswordPolicyEntity.NoOfUppercaseLetters;
            }
            set
            {
                PasswordPolicyEntity.NoOfUppercaseLetters = value;
                RaisePropertyChanged(() => NoOfUppercaseLetters);

            }
        }

        public int NoOfSpecialLetters
        {
            get
            {
                return PasswordPolicyEntity.NoOfSpecialLetters;
            }
            set
            {
                PasswordPolicyEntity.NoOfSpecialLetters = value;
                RaisePropertyChanged(() => NoOfSpecialLetters);

            }
        }

        public int NoOfDigits
        {
            get
            {
                return PasswordPolicyEntity.NoOfDigits;
            }
            set
            {
                PasswordPolicyEntity.NoOfDigits = value;
                RaisePropertyChanged(() => NoOfDigits);

            }
        }

        public int PasswordAgeInterval
        {
            get
            {
                return PasswordPolicyEntity.PasswordAgeInterval;
            }
            set
            {
                PasswordPolicyEntity.PasswordAgeInterval = value;
                RaisePropertyChanged(() => PasswordAgeInterval);
            }
        }

        public int SessionTimeOutInterval
        {
            get
            {
                return PasswordPolicyEntity.SessionTimeOutInterval;
            }
            set
            {
                PasswordPolicyEntity.SessionTimeOutInterval = value;
                RaisePropertyChanged(() => SessionTimeOutInterval);
            }
        }

        /// <summary>
        /// Upper bound taken from MaxLength. It is written by LoadDefaultPasswordPolicy and by both
        /// the getter and the setter of MaxLength.
        /// </summary>
        public int MaxValueOfMinLength
        {
            get { return _maxValueOfMinLength; }
            set
            {
                _maxValueOfMinLength = value;
                RaisePropertyChanged(() => MaxValueOfMinLength);
            }
        }

        /// <summary>
        /// Gets and sets Is Edit
        /// </summary>
        public bool IsEdit { get; set; }

        /// <summary>
        /// Gets and sets Is Inactive
        /// </summary>
        public bool IsInactive
        {
            get
            {
                return PasswordPolicyEntity.IsInactive;
            }
            set
            {
                PasswordPolicyEntity.IsInactive = value;
                RaisePropertyChanged(() => IsInactive);
                // The inactive flag reruns validation even though DoValidation checks only the
                // name and the lengths.
                DoValidation();
            }
        }

        /// <summary>
        /// Gets and sets is Applied
        /// </summary>
        public bool IsApplied
        {
            get
            {
                return PasswordPolicyEntity.IsApplied;
            }
            set
            {
                PasswordPolicyEntity.IsApplied = value;
                RaisePropertyChanged(() => IsApplied);
            }
        }

        /// <summary>
        /// Gets and sets is Inactive Enabled
        /// </summary>
        public bool IsInactiveEnabled
        {
            get { return _isInactiveEnabled; }
            set
            {
                _isInactiveEnabled = value;
                RaisePropertyChanged(() => IsInactiveEnabled);
            }
        }

        /// <summary>
        /// Gets and sets Is Valid Save
        /// </summary>
        public bool IsValidSave
        {
            get
            {
                return _isValidSave;
            }
            set
            {
                _isValidSave = value;
                RaisePropertyChanged(() => IsValidSave);
            }
        }

        /// <summary>
        /// Gets and sets is send email checkbox
        /// </summary>
        public bool IsSendMailChecked
        {
            get
            {
                return PasswordPolicyEntity.IsSendEmailOnLogin;
            }
            set
            {
                PasswordPolicyEntity.IsSendEmailOnLogin = value;
                RaisePropertyChanged(() => IsSendMailChecked);
            }
        }

        /// <summary>
        /// Command to save
        /// </summary>
        public RelayCommand SaveCommand { get; set; }

        /// <summary>
        /// Command to close
        /// </summary>
        public RelayCommand CancelCommand { get; set; }

        #endregion

        #region //Methods
        /// <summary>
        /// Method to handle on Max length change
        /// </summary>
        private void OnMaxLengthChange()
        {
            // Each cap goes through the property setter, so the view is notified. For example,
            // setting MaxLength to 2 with NoOfDigits at 3 changes NoOfDigits to 2, while counts of
            // 1 stay as they are.
            if (NoOfUppercaseLetters > MaxLength)
            {
                NoOfUppercaseLetters = MaxLength;
            }
            if (NoOfSpecialLetters > MaxLength)
            {
                NoOfSpecialLetters = MaxLength;
            }
            if (NoOfDigits > MaxLength)
            {
                NoOfDigits = MaxLength;
            }
        }

        /// <summary>
        /// Method to save data
        /// </summary>
        private async void Save()
        {
            try
            {
                // The entity's Id is passed with the name. A true result is treated as a name
                // clash: the warning is shown and nothing is stored.
                bool isavailable = await _passwordPolicyDB.CheckPolicyNameAvailable(PolicyName, PasswordPolicyEntity.Id);
                if (isavailable == true)
                {
                    MessageBox.Show("Same Policy number already exists in the database.", SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return;
                }
                // Stamped from the logged-in user just before the store, so every saved policy
                // records who last changed it.
                PasswordPolicyEntity.ModifiedBy = CommonProperties.PL_oCurrentUser.UserName;
                // The save is synchronous, so Close runs only after it completes and a failure in
                // the save reaches this catch.
                _passwordPolicyDB.AddUpdatePasswordPolicy(PasswordPolicyEntity, IsEdit);
                Close();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Method to close opened window
        /// </summary>
        private void Close()
        {
            try
            {
                // The null guard lets the dialog be cancelled without a subscriber; any exception
                // from the handler is shown rather than propagated.
                if (EventCloseForm != null)
                {
                    EventCloseForm();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Method to handle validation
        /// </summary>
        private void DoValidation()
        {
            try
            {
                // Checks run in order and stop at the first failure: empty name, name containing a
                // space, then MinLength greater than MaxLength. For example, the name "A B" fails
                // at the second check whatever the lengths are.
                if (string.IsNullOrEmpty(PolicyName))
                {
                    IsValidSave = false;
                    return;
                }
                if (PolicyName.Contains(" "))
                {
                    // The warning appears on every validation run while the name contains a space,
                    // including runs triggered by the length and inactive setters.
                    MessageBox.Show("No space is allowed in Policy Number.", SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    IsValidSave = false;
                    return;
                }
                if (MinLength > MaxLength)
                {
                    IsValidSave = false;
                    return;
                }

                IsValidSave = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Method to load default password policy
        /// </summary>
        private void LoadDefaultPasswordPolicy()
        {
            // Assigning through the property runs DoValidation. With no policy name yet,
            // IsValidSave starts false. The defaults are lengths 8 to 20 with one uppercase
            // letter, one digit and one special character required.
            PasswordPolicyEntity = new PasswordPolicyEntity
            {
                MinLength = 8,
                MaxLength = 20,
                NoOfUppercaseLetters = 1,
                NoOfDigits = 1,
                NoOfSpecialLetters = 1,
                PasswordAgeInterval = 3,
                SessionTimeOutInterval = 60,
                IsSendEmailOnLogin = true
            };
            // Matches the default MaxLength of 20 and replaces the field's initial 40.
            MaxValueOfMinLength = 20;
        }
        #endregion
    }
}
