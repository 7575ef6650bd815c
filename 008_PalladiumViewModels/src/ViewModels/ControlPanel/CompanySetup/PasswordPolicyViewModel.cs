/*
 * Backs the list of password policies and the actions on the selected one.
 * AllPasswordPolicyEntities holds every policy loaded from the repository. PasswordPolicyEntities
 * is the displayed view of it, built by HideShowInactive from IsInactiveChecked. New and Edit
 * create a NewPasswordPolicyViewModel and hand it to subscribers of EventOpenNewPasswordPolicy,
 * while Delete and Apply call the repository for the selected policy. Each path reloads the list
 * afterwards, and the reload reapplies the inactive filter.
 */
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel.CompanySetup;
using Palladium.Entities;
using Palladium.Entities.LogIn;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows.Forms;

namespace Palladium.ViewModels.ViewModels.ControlPanel.CompanySetup
{
    public class PasswordPolicyViewModel : BaseViewModel
    {
        #region // Private Field(s)

        /// <summary>
        /// The collection shown to the user. It is either the very same instance as the full list
        /// or a filtered copy of it.
        /// </summary>
        private ObservableCollection<PasswordPolicyEntity> _passwordPolicyEntities;
        /// <summary>
        /// Replaced as a whole on each reload from the repository.
        /// </summary>
        private ObservableCollection<PasswordPolicyEntity> _allPasswordPolicyEntities;
        private PasswordPolicyDB _passwordPolicyDB;

        #endregion

        #region // Delegate(s)

        /// <summary>
        /// Delegate for New Password Policy
        /// </summary>
        public delegate void DlgtOpenNewPasswordPolicy(NewPasswordPolicyViewModel newPasswordPolicyViewModel);

        /// <summary>
        /// Event handler for new password policy
        /// </summary>
        public event DlgtOpenNewPasswordPolicy EventOpenNewPasswordPolicy;
        #endregion

        #region // Constructor

        public PasswordPolicyViewModel()
        {
            _passwordPolicyDB = new PasswordPolicyDB();
            // The load is async void, so the constructor can return before the list arrives; the
            // commands are wired in the meantime.
            GetPasswordPolicyEntities();
            NewPasswordPolicyCommand = new RelayCommand(NewPasswordPolicy);
            EditPasswordPolicyCommand = new RelayCommand(EditPasswordPolicy);
            DeletePasswordPolicyCommand = new RelayCommand(DeletePasswordPolicy);
            InactivePolicyCommand = new RelayCommand(HideShowInactive);
            ApplyPasswordPolicyCommand = new RelayCommand(ApplyPasswordPolicy);
            // False is also the default for bool, so the first filter shows only active policies
            // whether it runs before or after this line.
            IsInactiveChecked = false;
        }

        #endregion

        #region // Public Properties

        /// <summary>
        /// Gets and sets password policy entities
        /// </summary>
        public ObservableCollection<PasswordPolicyEntity> PasswordPolicyEntities
        {
            get
            {
                return _passwordPolicyEntities;
            }
            set
            {
                _passwordPolicyEntities = value;
                RaisePropertyChanged(() => PasswordPolicyEntities);
            }
        }

        /// <summary>
        /// Gets and sets all password policy entities
        /// </summary>
        public ObservableCollection<PasswordPolicyEntity> AllPasswordPolicyEntities
        {
            get
            {
                return _allPasswordPolicyEntities;
            }
            set
            {
                _allPasswordPolicyEntities = value;
                RaisePropertyChanged(() => AllPasswordPolicyEntities);
            }
        }

        /// <summary>
        /// Gets and sets selected password policy entity
        /// </summary>
        public PasswordPolicyEntity SelectedPasswordPolicyEntity
        {
            get
            {
                return _selectedPasswordPolicyEntity;
            }
            set
            {
                _selectedPasswordPolicyEntity = value;
                RaisePropertyChanged(() => SelectedPasswordPolicyEntity);
            }
        }

        /// <summary>
        /// Command to New Password Policy
        /// </summary>
        public RelayCommand NewPasswordPolicyCommand { get; set; }

        /// <summary>
        /// Command to Edit Password Policy
        /// </summary>
        public RelayCommand EditPasswordPolicyCommand { get; set; }

        /// <summary>
        /// Command to Delete Password Policy
        /// </summary>
        public RelayCommand DeletePasswordPolicyCommand { get; set; }

        /// <summary>
        /// Command to Show/Hide Inactive Password Policy
        /// </summary>
        public RelayCommand InactivePolicyCommand { get; set; }

        /// <summary>
        /// Command to apply Password Policy
        /// </summary>
        public RelayCommand ApplyPasswordPolicyCommand { get; set; }


        #endregion
        private PasswordPolicyEntity _selectedPasswordPolicyEntity;

        /// <summary>
        /// new password policy
        /// </summary>
        private void NewPasswordPolicy()
        {
            OpenPasswordPolicy(false);
        }


        /// <summary>
        /// Edit selected Password policy
        /// </summary>
        private void EditPasswordPolicy()
        {
            // Edit needs a selection; New does not.
            if (SelectedPasswordPolicyEntity == null)
            {
                ShowNoPolicySelected();
                return;
            }
            OpenPasswordPolicy(true);
        }

        /// <summary>
        /// Method to Open Password Policy
        /// </summary>
        /// <param name="isEdit">Is Edit Option</param>
        private void OpenPasswordPolicy(bool isEdit)
        {
            try
            {
                // Without a subscriber nothing is opened and the list is not reloaded.
                if (EventOpenNewPasswordPolicy != null)
                {
                    NewPasswordPolicyViewModel newPasswordPolicyViewModel = new NewPasswordPolicyViewModel();
                    if (isEdit)
                    {
                        // The dialog receives the selected object itself, so its setters change
                        // that entity directly as the user edits.
                        newPasswordPolicyViewModel.PasswordPolicyEntity = SelectedPasswordPolicyEntity;
                        newPasswordPolicyViewModel.IsEdit = true;
                        // An applied policy can still be edited, but its inactive option is
                        // disabled in the dialog.
                        if (SelectedPasswordPolicyEntity.IsApplied) { newPasswordPolicyViewModel.IsInactiveEnabled = false; }
                    }
                    EventOpenNewPasswordPolicy(newPasswordPolicyViewModel);
                    // The reload runs after the subscriber returns, picking up any change the
                    // dialog saved.
                    GetPasswordPolicyEntities();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Method to Delete Selected Policy
        /// </summary>
        private async void DeletePasswordPolicy()
        {
            try
            {
                if (SelectedPasswordPolicyEntity == null)
                {
                    ShowNoPolicySelected();
                    return;
                }

                // A policy that is currently applied is refused with a warning and never reaches
                // the repository delete.
                if (SelectedPasswordPolicyEntity.IsApplied)
                {
                    System.Windows.Forms.MessageBox.Show("Cannot delete applied password policy.", SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return;
                }
                await _passwordPolicyDB.DeletePasswordPolicy(SelectedPasswordPolicyEntity.Id);
                // Runs only after the awaited delete has completed, so the reloaded list no longer
                // contains the removed policy.
                GetPasswordPolicyEntities();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Method to Get all Password Policy Entities
        /// </summary>
        private async void GetPasswordPolicyEntities()
        {
            try
            {
                IEnumerable<PasswordPolicyEntity> passwordPolicyEntities = await _passwordPolicyDB.GetPasswordPolicyEntities();
                // The full list is replaced first and then filtered, so the displayed view always
                // comes from the newly loaded data.
                AllPasswordPolicyEntities = new ObservableCollection<PasswordPolicyEntity>(passwordPolicyEntities);
                HideShowInactive();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Plain auto-property with no notification. Changing it does not refilter until
        /// InactivePolicyCommand or a reload runs HideShowInactive.
        /// </summary>
        public bool IsInactiveChecked { get; set; }

        /// <summary>
        /// Method to hide/show inactive policies
        /// </summary>
        private void HideShowInactive()
        {
            try
            {
                // When inactive policies are shown, the displayed list is the full collection
                // instance itself. Otherwise it is a new collection holding only policies with
                // IsInactive false. If this runs before the first load has assigned the full list,
                // the filter branch fails on null and the catch shows the error dialog.
                if (IsInactiveChecked)
                {
                    PasswordPolicyEntities = AllPasswordPolicyEntities;
                }
                else
                {
                    PasswordPolicyEntities = new ObservableCollection<PasswordPolicyEntity>(AllPasswordPolicyEntities.Where(s => s.IsInactive == false));
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Method to apply selected password policy
        /// </summary>
        private async void ApplyPasswordPolicy()
        {
            try
            {
                if (SelectedPasswordPolicyEntity == null)
                {
                    ShowNoPolicySelected();
                    return;
                }
                // Apply checks in order that a policy is selected, that it is not already applied
                // and that it is not inactive; only then does the repository apply it by Id.
                if (SelectedPasswordPolicyEntity.IsApplied)
                {
                    System.Windows.Forms.MessageBox.Show("Password policy already applied.", SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return;
                }
                if (SelectedPasswordPolicyEntity.IsInactive)
                {
                    System.Windows.Forms.MessageBox.Show("Cannot apply inactive password policy.", SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return;
                }
                await _passwordPolicyDB.ApplyPasswordPolicy(SelectedPasswordPolicyEntity.Id);
                // Reloading after the apply refreshes every policy's IsApplied flag, which the
                // Delete and Apply checks read.
                GetPasswordPolicyEntities();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }

        }

        /// <summary>
        /// Shared warning for Edit, Delete and Apply when nothing is selected.
        /// </summary>
        private void ShowNoPolicySelected()
        {
            System.Windows.Forms.MessageBox.Show("Password policy not selected", SystemVariables.ApplicationProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning);
        }
    }
}
