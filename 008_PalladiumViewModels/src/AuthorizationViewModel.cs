/*
 * Backs an authorization dialog in which the user picks a user, enters a password and may pick a
 * reason before confirming. The constructor starts two database loads without awaiting them: one
 * for the required-authorization level of the given AuthorizationType, and one for the list of
 * reasons. IsValid combines the selected user and the password with their enable flags, and the
 * Password and SelectedUser setters refresh it. AuthorizeUser applies the loaded level when no
 * reason is chosen and raises EventCloseForm(true), while CloseFormCommand raises it with false.
 * _isFromPOS chooses between WPF message boxes and the POS message box, and it is passed on to
 * ErrorDialog.
 */
using Newtonsoft.Json;
using System;
using System.Windows;
using System.Collections.ObjectModel;
using Palladium.CustomControls;
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.Common.Enums;
using Palladium.DataAccess.Repository;
using Palladium.Entities;

namespace Palladium.ViewModels
{
    public class AuthorizationViewModel : BaseViewModel
    {
        private string _windowTitle = "Authorization";
        private AuthorizationType _authorizationType;
        private bool _isEnablePassword = true;
        private bool _isEnableUser = true;
        /// <summary>
        /// Loaded for _authorizationType. When no reason is chosen, AuthorizeUser treats 1 as
        /// warn-and-ask and 2 as refuse. Any other value needs no reason, including the default 0
        /// seen before the load finishes.
        /// </summary>
        private int _authorizationRequired;
        private AuthorizationDB _authorizationDB;
        private string _password;
        private ObservableCollection<string> _authorizationReasonList;
        private string _selectedAuthorizationReason;
        private ObservableCollection<UserEntity> _userList;
        private UserEntity _selectedUser;
        /// <summary>
        /// Set only by the constructor. It selects the message box style and is forwarded to every
        /// ErrorDialog.ShowDialog call.
        /// </summary>
        private bool _isFromPOS = false;

        public RelayCommand AuthorizeCommand { get; set; }
        public RelayCommand CloseFormCommand { get; set; }

        public string WindowTitle
        {
            get { return _windowTitle; }
            set
            {
                _windowTitle = value;
                RaisePropertyChanged(() => WindowTitle);
            }
        }

        public string Password
        {
            get { return _password; }
            set
            {
                _password = value;
                RaisePropertyChanged(() => Password);
                // IsValid depends on the password, so bindings to it are refreshed here as well.
                RaisePropertyChanged(() => IsValid);
            }
        }

        public bool IsEnablePassword
        {
            get { return _isEnablePassword; }
            set
            {
                _isEnablePassword = value;
                RaisePropertyChanged(() => IsEnablePassword);
            }
        }

        public bool IsEnableUser
        {
            get { return _isEnableUser; }
            set
            {
                _isEnableUser = value;
                RaisePropertyChanged(() => IsEnableUser);
            }
        }

        public ObservableCollection<string> AuthorizationReasonList
        {
            get { return _authorizationReasonList; }
            set
            {
                _authorizationReasonList = value;
                RaisePropertyChanged(() => AuthorizationReasonList);
            }
        }

        public string SelectedAuthorizationReason
        {
            get { return _selectedAuthorizationReason; }
            set
            {
                _selectedAuthorizationReason = value;
                RaisePropertyChanged(() => SelectedAuthorizationReason);
            }
        }

        public ObservableCollection<UserEntity> UserList
        {
            get { return _userList; }
            set
            {
                _userList = value;
                RaisePropertyChanged(() => UserList);
            }
        }

        public UserEntity SelectedUser
        {
            get { return _selectedUser; }
            set
            {
                _selectedUser = value;
                RaisePropertyChanged(() => SelectedUser);
                // Only a non-null selection re-enables password entry and refreshes IsValid.
                // Clearing the selection leaves both as they were.
                if (_selectedUser != null)
                {
                    IsEnablePassword = true;
                    RaisePropertyChanged(() => IsValid);
                }
            }
        }


        public delegate void DlgtCloseForm(bool isOk);
        /// <summary>
        /// Handlers receive true after a successful AuthorizeUser and false from CloseForm. Nothing
        /// happens if no handler is attached.
        /// </summary>
        public event DlgtCloseForm EventCloseForm;

        public bool IsValid
        {
            get
            {
                // A user is required only while user entry is enabled, and a password only while
                // password entry is enabled. For example, with no user selected and _isEnableUser
                // true, the result is false whatever the password is.
                if (_selectedUser == null && _isEnableUser)
                    return false;
                if (string.IsNullOrEmpty(_password) && _isEnablePassword)
                    return false;
                return true;
            }
        }

        public AuthorizationViewModel(AuthorizationType authorizationType,bool isFromPOS = false)
        {
            _authorizationType = authorizationType;
            _authorizationDB = new AuthorizationDB();
            AuthorizeCommand = new RelayCommand(AuthorizeUser);
            CloseFormCommand = new RelayCommand(CloseForm);
            _isFromPOS = isFromPOS; 
            // Must run after _authorizationDB is created, because both loads use it.
            InitializeData();
        }

        private void CloseForm()
        {
            if (EventCloseForm != null)
                EventCloseForm(false);
        }

        /// <summary>
        /// async void, so exceptions cannot reach the caller and are shown here instead. The list
        /// is replaced as a whole, so the setter notifies the binding.
        /// </summary>
        private async void GetAuthorizationReason()
        {
            try
            {
                var result = await _authorizationDB.GetAuthorizationReason();
                AuthorizationReasonList = new ObservableCollection<string>(result);
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isFromPOS);
            }
        }

        private async void GetAuthorizationRequired()
        {
            try
            {
                // The enum is sent to the lookup as its underlying int value.
                _authorizationRequired = await _authorizationDB.GetAuthorizationRequired((int)(_authorizationType));
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isFromPOS);
            }
        }

        private void InitializeData()
        {
            // Neither call is awaited, so the constructor returns before the level and the reasons
            // arrive. An AuthorizeUser that runs earlier sees level 0.
            GetAuthorizationRequired();
            GetAuthorizationReason();
            RaisePropertyChanged(() => SelectedUser);
        }

        /// <summary>
        /// Returns without raising anything when no user is selected. Otherwise the reason rules
        /// below decide whether the form closes with true.
        /// </summary>
        private async void AuthorizeUser()
        {
            try
            {
                if (SelectedUser != null)
                {
                    // The level matters only when no reason is selected. With a reason chosen,
                    // control goes straight to the close event.
                    if (SelectedAuthorizationReason == null)
                    {
                        if (_authorizationRequired == 1)
                        {
                            if (!_isFromPOS)
                            {
                                // Level 1: only a Yes answer continues to the close event. Any
                                // other answer leaves the dialog open.
                                MessageBoxResult result = MessageBox.Show(Common.Shared.SystemVariables.AuthorizationWarningMessage, Common.Shared.SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Question);
                                if (result != MessageBoxResult.Yes)
                                    return;
                            }
                            else
                            {
                               var isContinue = CustomMessageBoxPOS.Show(Common.Shared.SystemVariables.AuthorizationWarningMessage, Common.Shared.SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question);
                                if (isContinue != System.Windows.Forms.DialogResult.Yes)
                                    return;
                            }
                        }
                        else if (_authorizationRequired == 2)
                        {
                            // Level 2: both branches show the error and return, so the form stays
                            // open until a reason is chosen.
                            if (!_isFromPOS)
                            {
                                MessageBox.Show(Common.Shared.SystemVariables.AuthorizationErrorMessage, Common.Shared.SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
                                return;
                            }
                            else
                            {
                                CustomMessageBoxPOS.Show(Common.Shared.SystemVariables.AuthorizationErrorMessage, Common.Shared.SystemVariables.ApplicationProductName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation);
                                return;
                            }
                                
                        }
                    }

                    // Reached with a reason selected, after a level 1 confirmation, or at any
                    // level other than 1 or 2.
                    if (EventCloseForm != null)
                        EventCloseForm(true);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, _isFromPOS);
            }
        }
    }
}
